' Stand-in for the Windows Script Host Object Model (IWshRuntimeLibrary), which is COM and
' Windows-only. It holds only what OzFileLB and OzDirTV call: CreateShortcut and TargetPath,
' read from the .lnk file's Shell Link binary format (MS-SHLLINK).
Imports System.IO
Imports System.Text

Public Interface WshShell
    Function CreateShortcut(ByVal PathLink As String) As Object
End Interface

Public Interface IWshShortcut
    ReadOnly Property TargetPath() As String
End Interface

Public Class WshShellClass
    Implements WshShell

    ''' <summary>
    ''' A path that is not a readable shortcut gives an empty TargetPath, as for a new shortcut.
    ''' </summary>
    Public Function CreateShortcut(ByVal PathLink As String) As Object Implements WshShell.CreateShortcut
        Dim _Target As String = ""
        Try
            Dim _Byts() As Byte = File.ReadAllBytes(PathLink)
            ' ShellLinkHeader: HeaderSize &H4C, LinkFlags at 20
            If BitConverter.ToInt32(_Byts, 0) = &H4C Then
                Dim _Flags As Integer = BitConverter.ToInt32(_Byts, 20)
                Dim _Pos As Integer = &H4C
                ' HasLinkTargetIDList: the IDList is skipped by its size
                If (_Flags And 1) <> 0 Then _Pos += 2 + BitConverter.ToUInt16(_Byts, _Pos)
                ' HasLinkInfo with VolumeIDAndLocalBasePath
                If (_Flags And 2) <> 0 AndAlso (BitConverter.ToInt32(_Byts, _Pos + 8) And 1) <> 0 Then
                    If BitConverter.ToInt32(_Byts, _Pos + 4) >= &H24 Then
                        _Target = _Str(_Byts, _Pos, BitConverter.ToInt32(_Byts, _Pos + 28), True) & _
                                  _Str(_Byts, _Pos, BitConverter.ToInt32(_Byts, _Pos + 32), True)
                    Else
                        _Target = _Str(_Byts, _Pos, BitConverter.ToInt32(_Byts, _Pos + 16), False) & _
                                  _Str(_Byts, _Pos, BitConverter.ToInt32(_Byts, _Pos + 24), False)
                    End If
                End If
            End If
        Catch ex As Exception
            _Target = ""
        End Try
        Return New WshShortcut(_Target)
    End Function

    ' NULL-terminated string at an offset from the start of LinkInfo; offset 0 means none.
    Private Shared Function _Str(ByVal _Byts() As Byte, ByVal _Base As Integer, ByVal _Ofs As Integer, ByVal _Uni As Boolean) As String
        If _Ofs = 0 Then Return ""
        Dim _Start As Integer = _Base + _Ofs
        Dim _End As Integer = _Start
        If _Uni Then
            Do While _Byts(_End) <> 0 OrElse _Byts(_End + 1) <> 0
                _End += 2
            Loop
            Return Encoding.Unicode.GetString(_Byts, _Start, _End - _Start)
        End If
        Do While _Byts(_End) <> 0
            _End += 1
        Loop
        Return Encoding.Default.GetString(_Byts, _Start, _End - _Start)
    End Function
End Class

Friend Class WshShortcut
    Implements IWshShortcut

    Private ReadOnly _Target As String

    Public Sub New(ByVal Target As String)
        _Target = Target
    End Sub

    Public ReadOnly Property TargetPath() As String Implements IWshShortcut.TargetPath
        Get
            Return _Target
        End Get
    End Property
End Class
