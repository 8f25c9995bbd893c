' Handles the add and delete buttons that grow and shrink the CAN2 receive-filter grids and the
' CAN1 and CAN2 send grids. Each add handler first checks a row-count cap and builds a row of
' default values, then appends that row to the target grid, or shows a critical message box if the
' cap is reached. The filter handlers choose one of eight grids from the filter tab control's
' selected index, so tab order must match the grid numbering 01 to 08. The delete handlers remove
' the grid's current row, but only when one exists. The only state they share is the grids
' themselves.
Partial Public Class frmLoggingConfiguration
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Caps each filter grid at four rows. For example, a grid with 3 rows gives NumSend 3 and gets a
  ''' fourth row, and the next click sees 4 and reports message 111 instead.
  ''' </summary>
  Private Sub btnLoggingConfigurationCAN2DataFilterAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoggingConfigurationCAN2DataFilterAdd.Click
    Dim NumSend As Integer
    Dim Msg As String
    Dim Items(5) As Object
    Msg = ""
    ' An index outside 0 to 7 leaves NumSend at 0 and also matches no case in the add step below,
    ' so nothing is added and no message appears.
    Select Case TabLoggingConfigurationCAN2dataFilter.SelectedIndex
      Case 0
        NumSend = dgvLoggingConfigurationCAN2dataFilter01.Rows.Count
      Case 1
        NumSend = dgvLoggingConfigurationCAN2dataFilter02.Rows.Count
      Case 2
        NumSend = dgvLoggingConfigurationCAN2dataFilter03.Rows.Count
      Case 3
        NumSend = dgvLoggingConfigurationCAN2dataFilter04.Rows.Count
      Case 4
        NumSend = dgvLoggingConfigurationCAN2dataFilter05.Rows.Count
      Case 5
        NumSend = dgvLoggingConfigurationCAN2dataFilter06.Rows.Count
      Case 6
        NumSend = dgvLoggingConfigurationCAN2dataFilter07.Rows.Count
      Case 7
        NumSend = dgvLoggingConfigurationCAN2dataFilter08.Rows.Count
    End Select
    If NumSend >= 4 Then
      Msg = "111:Too Many Receive Filter Items."
    End If
    ' An empty Msg serves as the success flag, and the message string carries both the numeric
    ' code and the text.
    If Msg.Length = 0 Then
      ' The six values fill the new row's cells in column order: the first gets STR_MORE and the
      ' other five start blank.
      Items(0) = STR_MORE
      Items(1) = ""
      Items(2) = ""
      Items(3) = ""
      Items(4) = ""
      Items(5) = ""
      ' Uses the same tab index as the count check, so the row lands in the grid whose size was
      ' just tested.
      Select Case TabLoggingConfigurationCAN2dataFilter.SelectedIndex
        Case 0 : dgvLoggingConfigurationCAN2dataFilter01.Rows.Add(Items)
        Case 1 : dgvLoggingConfigurationCAN2dataFilter02.Rows.Add(Items)
        Case 2 : dgvLoggingConfigurationCAN2dataFilter03.Rows.Add(Items)
        Case 3 : dgvLoggingConfigurationCAN2dataFilter04.Rows.Add(Items)
        Case 4 : dgvLoggingConfigurationCAN2dataFilter05.Rows.Add(Items)
        Case 5 : dgvLoggingConfigurationCAN2dataFilter06.Rows.Add(Items)
        Case 6 : dgvLoggingConfigurationCAN2dataFilter07.Rows.Add(Items)
        Case 7 : dgvLoggingConfigurationCAN2dataFilter08.Rows.Add(Items)
      End Select
    End If
    If Msg.Length <> 0 Then
      MsgBox(Msg, MsgBoxStyle.Critical, "FENNORIA")
    End If
  End Sub

  ''' <summary>
  ''' Deletes only the highlighted row of the active tab's grid. CurrentRow is Nothing when the grid
  ''' has no current cell, for example when it is empty, and the check skips Remove in that case.
  ''' </summary>
  Private Sub btnLoggingConfigurationCAN2DataFilterDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoggingConfigurationCAN2DataFilterDelete.Click
    Select Case TabLoggingConfigurationCAN2dataFilter.SelectedIndex
      Case 0
        If dgvLoggingConfigurationCAN2dataFilter01.CurrentRow IsNot Nothing Then
          dgvLoggingConfigurationCAN2dataFilter01.Rows.Remove(dgvLoggingConfigurationCAN2dataFilter01.CurrentRow)
        End If
      Case 1
        If dgvLoggingConfigurationCAN2dataFilter02.CurrentRow IsNot Nothing Then
          dgvLoggingConfigurationCAN2dataFilter02.Rows.Remove(dgvLoggingConfigurationCAN2dataFilter02.CurrentRow)
        End If
      Case 2
        If dgvLoggingConfigurationCAN2dataFilter03.CurrentRow IsNot Nothing Then
          dgvLoggingConfigurationCAN2dataFilter03.Rows.Remove(dgvLoggingConfigurationCAN2dataFilter03.CurrentRow)
        End If
      Case 3
        If dgvLoggingConfigurationCAN2dataFilter04.CurrentRow IsNot Nothing Then
          dgvLoggingConfigurationCAN2dataFilter04.Rows.Remove(dgvLoggingConfigurationCAN2dataFilter04.CurrentRow)
        End If
      Case 4
        If dgvLoggingConfigurationCAN2dataFilter05.CurrentRow IsNot Nothing Then
          dgvLoggingConfigurationCAN2dataFilter05.Rows.Remove(dgvLoggingConfigurationCAN2dataFilter05.CurrentRow)
        End If
      Case 5
        If dgvLoggingConfigurationCAN2dataFilter06.CurrentRow IsNot Nothing Then
          dgvLoggingConfigurationCAN2dataFilter06.Rows.Remove(dgvLoggingConfigurationCAN2dataFilter06.CurrentRow)
        End If
      Case 6
        If dgvLoggingConfigurationCAN2dataFilter07.CurrentRow IsNot Nothing Then
          dgvLoggingConfigurationCAN2dataFilter07.Rows.Remove(dgvLoggingConfigurationCAN2dataFilter07.CurrentRow)
        End If
      Case 7
        If dgvLoggingConfigurationCAN2dataFilter08.CurrentRow IsNot Nothing Then
          dgvLoggingConfigurationCAN2dataFilter08.Rows.Remove(dgvLoggingConfigurationCAN2dataFilter08.CurrentRow)
        End If
    End Select
  End Sub

  ''' <summary>
  ''' Caps the CAN1 send list at eight rows. At 8 rows the click shows message 112 and adds nothing.
  ''' </summary>
  Private Sub btnLoggingConfigurationCAN1SendAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoggingConfigurationCAN1SendAdd.Click
    Dim Msg As String
    Dim Items(4) As Object
    Msg = ""
    If dgvLoggingConfigurationCAN1Send.Rows.Count >= 8 Then
      Msg = "112:Too Many Send Items."
    End If
    If Msg.Length = 0 Then
      ' New send rows start with the first cell True, the type set to STR_STANDARD, the third cell
      ' blank, "8" in the fourth cell and the last cell blank.
      Items(0) = True
      Items(1) = STR_STANDARD
      Items(2) = ""
      Items(3) = "8"
      Items(4) = ""
      dgvLoggingConfigurationCAN1Send.Rows.Add(Items)
    End If
    If Msg.Length <> 0 Then
      MsgBox(Msg, MsgBoxStyle.Critical, "FENNORIA")
    End If
  End Sub

  ''' <summary>
  ''' Guards against a grid with no current row before removing it.
  ''' </summary>
  Private Sub btnLoggingConfigurationCAN1SendDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoggingConfigurationCAN1SendDelete.Click
    If dgvLoggingConfigurationCAN1Send.CurrentRow IsNot Nothing Then
      dgvLoggingConfigurationCAN1Send.Rows.Remove(dgvLoggingConfigurationCAN1Send.CurrentRow)
    End If
  End Sub

  ''' <summary>
  ''' Mirrors the CAN1 send handler on the CAN2 grid, with the same eight-row cap and the same
  ''' defaults, so a change to one should be matched in the other.
  ''' </summary>
  Private Sub btnLoggingConfigurationCAN2SendAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoggingConfigurationCAN2SendAdd.Click
    Dim Msg As String
    Dim Items(4) As Object
    Msg = ""
    If dgvLoggingConfigurationCAN2Send.Rows.Count >= 8 Then
      Msg = "112:Too Many Send Items."
    End If
    If Msg.Length = 0 Then
      Items(0) = True
      Items(1) = STR_STANDARD
      Items(2) = ""
      Items(3) = "8"
      Items(4) = ""
      dgvLoggingConfigurationCAN2Send.Rows.Add(Items)
    End If
    If Msg.Length <> 0 Then
      MsgBox(Msg, MsgBoxStyle.Critical, "FENNORIA")
    End If
  End Sub

  ''' <summary>
  ''' Removes the CAN2 send row that holds the current cell, if there is one.
  ''' </summary>
  Private Sub btnLoggingConfigurationCAN2SendDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoggingConfigurationCAN2SendDelete.Click
    If dgvLoggingConfigurationCAN2Send.CurrentRow IsNot Nothing Then
      dgvLoggingConfigurationCAN2Send.Rows.Remove(dgvLoggingConfigurationCAN2Send.CurrentRow)
    End If
  End Sub
End Class
