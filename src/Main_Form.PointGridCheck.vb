' Validates values typed into DataGridView2 against per-column ranges that depend on the row's
' mode in column 1, and resets a rejected cell to a column default. The mouse-up handler reads the
' cell, records the row in Pnt_Grid, calls Grid2_Check and applies the default when it returns 1.
' The click handlers and the Timer2 tick only read or write the shared データ.Button_Command value.
Imports System.Threading.Thread
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic
Partial Public Class Main_Form
    Inherits System.Windows.Forms.Form

#Region "IW2command"



    ''' <summary>
    ''' When the mouse is released on a cell, both the cell and its row's mode are read as display
    ''' text before the value is checked.
    ''' </summary>
    Private Sub DataGridView2_CellMouseUp(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView2.CellMouseUp

        Dim iti As Integer
        Dim itr As Integer

        Dim Grid_Data As String
        Dim Mode_Data As String

        iti = DataGridView2.CurrentCellAddress.X
        itr = DataGridView2.CurrentCellAddress.Y

        Grid_Data = DataGridView2.Item(iti, itr).FormattedValue
        Mode_Data = DataGridView2.Item(1, itr).FormattedValue
        ' Pnt_Grid is set before validation, so it holds the clicked row even when the cell or
        ' mode is empty.
        Pnt_Grid = DataGridView2.CurrentCellAddress.Y

        Dim Check_Result As Integer

        ' If either the value or the mode is empty, validation is skipped and the cell is left as
        ' it is.
        If Mode_Data <> "" And Grid_Data <> "" Then
            Check_Result = Grid2_Check(Mode_Data, iti, Grid_Data)

            If Check_Result = 1 Then
                ' For example, "150" in column 3 of a "D" row fails the range check and becomes
                ' "100", while "abc" in column 2 fails conversion and becomes "0.0".
                Select Case iti
                    Case 2  'Overload
                        DataGridView2.Item(iti, itr).Value = "0.0"
                    Case 3, 4, 5 ' Start Current  % , Inital current duration
                        DataGridView2.Item(iti, itr).Value = "100"
                    Case 6 'slope
                        DataGridView2.Item(iti, itr).Value = ""
                    Case Else
                        DataGridView2.Item(iti, itr).Value = ""
                End Select
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns 1 to reject and 0 to accept; only modes "D" and "H" with columns 2 to 6 are checked,
    ''' and any other mode or column returns 0.
    ''' </summary>
    Private Function Grid2_Check(ByVal mode As String, ByVal iti As Integer, ByVal Grid_Data As String) As Integer

        Dim num As Single

        ' The Int calls raise an error on non-numeric text such as "abc", which jumps to
        ' Err_Handler, so such text is rejected in every checked column.
        On Error GoTo Err_Handler

        Select Case mode
            Case "D"
                Select Case iti
                    Case 2  'Overload
                        num = Int(Grid_Data)
                    Case 3, 4, 5 ' Start Current  % , Inital current duration
                        num = Int(Grid_Data)
                        ' The text is compared with the numbers through implicit numeric
                        ' conversion, and the bounds are inclusive, so 0 and 100 pass.
                        If Grid_Data < 0 Or Grid_Data > 100 Then
                            MsgBox("Out of data range.", MsgBoxStyle.Critical, "Error")
                            Return (1)
                        End If
                    Case 6 'slope
                        num = Int(Grid_Data)
                        If Grid_Data < 0 Or Grid_Data > 100 Then
                            MsgBox("Out of data range.", MsgBoxStyle.Critical, "Error")
                            Return (1)
                        End If
                End Select

            Case "H"
                Select Case iti
                    Case 2  'Overload
                        num = Int(Grid_Data)
                    Case 3                  ' Start Current  %
                        num = Int(Grid_Data)
                        If Grid_Data < 0 Or Grid_Data > 100 Then
                            MsgBox("Out of data range.", MsgBoxStyle.Critical, "Error")
                            Return (1)
                        End If
                    Case 4                  'Mode
                        num = Int(Grid_Data)
                        If Grid_Data < 0 Or Grid_Data > 100 Then
                            MsgBox("Out of data range.", MsgBoxStyle.Critical, "Error")
                            Return (1)
                        End If
                    Case 5                 ' Holding period
                        num = Int(Grid_Data)
                        If Grid_Data < 0 Or Grid_Data > 100 Then
                            MsgBox("Out of data range.", MsgBoxStyle.Critical, "Error")
                            Return (1)
                        End If
                    Case 6
                        num = Int(Grid_Data)
                        ' Column 6 of an "H" row uses a narrower limit: "12" exceeds 10 and is
                        ' rejected, while "10" passes.
                        If Grid_Data < 0 Or Grid_Data > 10 Then
                            MsgBox("Out of data range.", MsgBoxStyle.Critical, "Error")
                            Return (1)
                        End If

                End Select

        End Select

        Return (0)


' This label is reached only through an error; it shows a message and returns 1, the same result
' as a range failure.
Err_Handler:
        MsgBox("Data error.", MsgBoxStyle.Critical, "Data")
        Return (1)
    End Function

    ''' <summary>
    ''' This handler and the two after it only store a command code in データ.Button_Command.
    ''' </summary>
    Private Sub POS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        データ.Button_Command = C_POS_Jyusin
    End Sub

    Private Sub DIO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        データ.Button_Command = C_IO_Jyusin
    End Sub

    Private Sub COMMAND_S_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COMMAND_S.Click

        データ.Button_Command = C_CheckSend_debug
    End Sub
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick

        ' Only C_Busy_Get is replaced. Any other command value is left unchanged.
        If データ.Button_Command = C_Busy_Get Then
            データ.Button_Command = C_timer_start

        End If
    End Sub
#End Region
End Class
