' Watches one directory and re-raises the FileSystemWatcher notifications for created and changed
' files as File_Created and File_Changed. WatchStart builds and enables the watcher. WatchStop
' disables and disposes it, so WatchStart must be called first. Handlers of the two events run on
' the thread the watcher uses to raise its events.
Imports System.IO

Namespace DOL
    Public Class DirWatcher
        Private _fileWatcher As FileSystemWatcher = Nothing
        Private _directory As String = ""

        Public Event File_Created(ByVal e As FileSystemEventArgs)
        Public Event File_Changed(ByVal e As FileSystemEventArgs)

        Public Sub New(ByVal directory As String)
            _directory = directory
        End Sub

        Public Function WatchStart() As Boolean
            Try
                ' When the path is blank, the method returns False without creating a watcher.
                If _directory.Trim().Length = 0 Then
                    Return False
                End If

                _fileWatcher = New FileSystemWatcher()
                With _fileWatcher
                    .Path = _directory
                    ' Debug mode uses a different filter. Otherwise only .html files are reported.
                    If GlobalVar.IsDebugMode Then
                        .Filter = ""
                    Else
                        .Filter = "*.html"
                    End If
                    .NotifyFilter = NotifyFilters.FileName Or NotifyFilters.Size Or NotifyFilters.LastWrite Or NotifyFilters.CreationTime
                    ' Both notifications go to one handler, which uses ChangeType to pick the
                    ' event to raise.
                    AddHandler .Changed, AddressOf Watcher_Changed
                    AddHandler .Created, AddressOf Watcher_Changed
                    .EnableRaisingEvents = True
                End With
            Catch ex As Exception
                Throw ex
            End Try

            Return True
        End Function

        Public Function WatchStop() As Boolean
            Try
                ' Depends on an earlier WatchStart, because _fileWatcher is Nothing until then.
                _fileWatcher.EnableRaisingEvents = False
                _fileWatcher.Dispose()
                _fileWatcher = Nothing
            Catch ex As Exception
                Throw ex
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Errors thrown by event subscribers are logged and shown here instead of reaching the
        ''' watcher's thread.
        ''' </summary>
        Private Sub Watcher_Changed(ByVal source As Object, ByVal e As FileSystemEventArgs)
            Try
                Select Case e.ChangeType
                    Case WatcherChangeTypes.Changed
                        RaiseEvent File_Changed(e)
                    Case WatcherChangeTypes.Created
                        RaiseEvent File_Created(e)
                End Select
            Catch ex As Exception
                Logger.Log(Logger.eLogLevel.ERR, ex.ToString())
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
        End Sub
    End Class
End Namespace
