' Holds process-wide shared state used across threads: the tray handler, the form-config numbers
' claimed by FormHandleThread.Start, the log handle threads searched by the tray's dispose item,
' and configuration.
Option Strict On
Option Explicit On 

Imports System.Windows.Forms

#Region "JALMERIX_GlobalVar"
Friend Module GlobalVar
    Friend DebugMatchingStrings As List(Of String)

    Friend IsBattleHelper As Boolean = True

    Friend IsDebugMode As Boolean = False

    Friend TaskTrayHandler As TaskTrayHandler = Nothing
    ''' <summary>
    ''' FormHandleThread.Start scans this list for the lowest free number and adds the one it takes.
    ''' </summary>
    Friend AssignedFormConfigNo As New List(Of Integer)
    Friend ThreadSeqNo As Integer = 0

    Friend LogHandleContainers As Dictionary(Of String, DOL.LogHandleThread)
    Friend ConfigInfo As Config.ConfigInfo
    Friend ConfigForm As ConfigForm = Nothing
    Friend SoundControler As New L3.SoundControler

End Module
#End Region

Friend Class LogLevels
    ''' <summary>
    ''' Levels are ordered integers; OutputLevel takes Method's value of 20, and ClassNew and
    ''' SubRoutine share 30.
    ''' </summary>
    Friend Const OutputLevel As Integer = LogLevels.Method

    Friend Const All As Integer = -1
    Friend Const ReadLog As Integer = 1
    Friend Const WriteLog As Integer = 2
    Friend Const ProcStep As Integer = 5
    Friend Const Functions As Integer = 10
    Friend Const Method As Integer = 20
    Friend Const ClassNew As Integer = 30
    Friend Const SubRoutine As Integer = 30
    Friend Const EventLog As Integer = 50
    Friend Const ErrorLog As Integer = 999

End Class
