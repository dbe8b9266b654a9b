Imports SoldeLia
Imports Xunit

''' <summary>
''' Rules the jobs rest on: LIST lines of both forms and variable replacement.
''' </summary>
Public Class RuleTests

  Public Sub New()
    ' App.Start runs before each test, so the shared rules are set up.
    App.Start()
  End Sub

  <Fact>
  Public Sub ListLinesOfBothForms()
    ' In the DOS form the size is the number before the name.
    Assert.Equal(235, _SpltSize("12-16-94   11:10AM                 235 Final_Report.txt"))
    Assert.Equal(New Date(2017, 5, 20, 15, 45, 0), _SpltDate("05-20-17  03:45PM       <DIR>          pub"))
    ' 12:10AM maps to hour 0, and a name with a space does not disturb the date.
    Assert.Equal(New Date(2014, 12, 16, 0, 10, 0), _SpltDate("12-16-14   12:10AM                 235 a b.txt"))
    Assert.Equal(188, _SpltSize("-rw-r--r-- 1 ftp ftp 188 Feb 7 1998 ls-lR.Z"))
    ' The Unix form with a year has no time, so midnight is used, and double spaces are tolerated.
    Assert.Equal(New Date(1998, 2, 7), _SpltDate("-rw-r--r-- 1 ftp ftp 188 Feb  7  1998 ls-lR.Z"))
    ' The Unix form with a time has no year, and the current year is used.
    Assert.Equal(New Date(Today.Year, 11, 29, 9, 5, 0), _SpltDate("-rw-r--r-- 1 ftp ftp 188 Nov 29 9:05 x"))
  End Sub

  <Fact>
  Public Sub VariablesAreReplacedByName()
    _RplName = Nothing
    Assert.Equal("/a/b", _RplFile("/a/b"))
    ' With no names set, a path holding a variable becomes empty.
    Assert.Equal("", _RplFile("/a/<d>"))
    _RplName = {"<y>", "<d>"}
    _RplValue = {"2026", "15"}
    ' Names match case-sensitively, so "<Y>" stays as it is.
    Assert.Equal("/a/2026/15/<Y>", _RplFile("/a/<y>/<d>/<Y>"))
    ' The names are cleared again, since they are shared state.
    _RplName = Nothing
  End Sub

End Class
