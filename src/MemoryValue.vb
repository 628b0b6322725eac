''' <summary>
''' Holds buffers and flags shared across forms: SendData frames outgoing commands, RendData
''' receives replies, and Button_Command carries the job code from the command list.
''' </summary>
Module データ

    Public SendData(0 To 50) As Byte                                           '送信コマンド配列
    Public RendData(0 To 255) As Byte
    Public Button_Command As Integer
    Public First_Hand_Select As Boolean = False
    Public First_Rotary_Select As Boolean = False
    Public VersionData As String
    Public Special_Version As Boolean
    Public StopSwitchFunction_And_OriginShift(0 To 50) As String
    Public Receive_Data As String

End Module
