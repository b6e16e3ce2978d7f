' Plays wave sounds through the Windows winmm PlaySound function from a file path, an embedded
' assembly resource, or a system sound alias. Failures are caught and logged through ErrorListMgnt
' with InfoLabel as the message prefix, never rethrown. Resource playback shares one pinned buffer
' across all instances, which each resource call replaces.
Imports LogEventManagement

Public Class MySound
    Inherits ClassLogIt
    ''' <summary>
    ''' The string overload serves file paths, aliases and the null stop call.
    ''' </summary>
    Public Declare Auto Function PlaySound Lib "winmm.dll" (ByVal name As String, ByVal hmod As Int32, ByVal flags As Int32) As Int32
    ''' <summary>
    ''' The byte array overload passes an in-memory wave image for SND_MEMORY.
    ''' </summary>
    Public Declare Auto Function PlaySound Lib "winmm.dll" (ByVal name As Byte(), ByVal hmod As Int32, ByVal flags As Int32) As Int32

    Public Const SND_SYNC As Integer = &H0
    Public Const SND_ASYNC As Integer = &H1
    Public Const SND_MEMORY As Integer = &H4
    Public Const SND_ALIAS As Integer = &H10000
    Public Const SND_NODEFAULT As Integer = &H2
    Public Const SND_FILENAME As Integer = &H20000
    Public Const SND_RESOURCE As Integer = &H40004

    ' Buffer of the last wave resource, kept pinned while the system may still read it.
    Private Shared pinnedWave As System.Runtime.InteropServices.GCHandle

    ''' <summary>
    ''' InfoLabel is set here because every error message starts with it.
    ''' </summary>
    Sub New(Optional ByVal traceActivity As Boolean = False)
        Try
            logActivity = traceActivity
            InfoLabel = "SoundObject"
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- allocating new object sound operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
    Public Sub PlayWaveFile(ByVal fileWaveFullPath As String)
        Try
            ' Without SND_ASYNC this call blocks until the file finishes playing.
            PlaySound(fileWaveFullPath, 0, SND_FILENAME)
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- playing wav file operation failed: " & fileWaveFullPath & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
    Public Sub PlayWaveResource(ByVal WaveResourceName As String)
        Try
            Dim WaveResStream As System.IO.Stream
            Dim nameExe As String = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name.ToString
            ' Resource names are qualified by the assembly name, so assembly "App" and name
            ' "ding.wav" look up "App.ding.wav".
            WaveResStream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(nameExe & "." & WaveResourceName)
            If WaveResStream Is Nothing Then
                ' A missing resource returns quietly, with nothing logged.
                Return
            End If
            ' A VB array bound is the upper index, so the buffer holds Length + 1 bytes.
            Dim b(CInt(WaveResStream.Length)) As Byte
            Try
                WaveResStream.Read(b, 0, CInt(WaveResStream.Length))
            Finally
                WaveResStream.Dispose()
            End Try
            ' Stop any sound still reading the previous buffer before releasing it.
            PlaySound(CType(Nothing, String), 0, 0)
            If pinnedWave.IsAllocated Then pinnedWave.Free()
            ' Pinning keeps the buffer fixed while asynchronous playback reads it; the shared
            ' handle is only freed by the next resource call.
            pinnedWave = System.Runtime.InteropServices.GCHandle.Alloc(b, System.Runtime.InteropServices.GCHandleType.Pinned)
            PlaySound(b, 0, SND_MEMORY Or SND_ASYNC)
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- playing wav resource operation failed: " & WaveResourceName & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
    Public Sub PlayWaveSystem(ByVal SystemWaveName As String)
        Try
            ' SND_NODEFAULT keeps an unknown alias silent instead of playing the default sound.
            PlaySound(SystemWaveName, 0, SND_NODEFAULT Or SND_ALIAS Or SND_ASYNC)
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- playing wav system operation failed: " & SystemWaveName & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
End Class
