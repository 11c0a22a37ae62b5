' Handles the DUR list's context-menu actions. A right-click activates the clicked cell. Menu
' buttons, chosen by their Tag, cancel entries or set check marks for the active row, the selected
' block or every row. Block cancellation asks for one reason and creates one COM client. It then
' walks the selected data rows, cancelling those that pass the column checks, and the list reloads
' when any cancellation succeeds.
Imports System.Windows.Forms.MessageBoxIcon
Imports DevComponents.DotNetBar
Imports pelnodexModCommon
Imports pelnodexModComSpread
Imports pelnodexEnum
Imports HiraDur
Imports FarPoint.Win.Spread
Imports pelnodexControls
Imports pelnodexCalculateStructure
Imports System.Data.SqlClient

Partial Public Class frmHiraDURPhamacy
    Inherits DevComponents.DotNetBar.OfficeForm

    Private Sub cmdEmployee_Click(sender As Object, e As EventArgs) Handles cmdEmployee.Click
        ' Late-bound call: the class is loaded by reflection from the named DLL, so employeeInsert
        ' is resolved only at run time.
        DllReflection("pelnodexKicho.dll", "clsKicho").employeeInsert(myCon, WSREC, WKSREC, "01", HUsrR, APPPATH)

    End Sub

    Public Sub SetActiveCell_Rclick(ByVal Spread As FarPoint.Win.Spread.FpSpread, ByVal e As FarPoint.Win.Spread.CellClickEventArgs)
        '  스프레드 1건 이상 선택된 경우 오른쪽 버튼 클릭시 헤더를 제외한  셀 활성화
        If e.Button = MouseButtons.Right And e.ColumnHeader = False Then
            With Spread.ActiveSheet
                ' Acts only when at most one selection range exists, so a right-click leaves a
                ' multi-range selection alone.
                If .GetSelections.Count <= 1 Then '블럭으로 선택 하지 않았을 때(한건이 선택되었을때)
                    If .SelectionCount = 0 Then
                        .SetActiveCell(e.Row, e.Column)
                    ' A single range covering one row still lets the active cell move; a range of
                    ' several rows is left untouched.
                    ElseIf .GetSelection(0).RowCount = 1 Then 'cntl키를 누르고 한건이 선택되었을때
                        .SetActiveCell(e.Row, e.Column)
                    End If
                End If
            End With
        End If
    End Sub

    Private Sub btnDur_Click(sender As Object, e As EventArgs) Handles btnDurC.Click, btnAllC.Click, btnSelectC.Click, btnAllSelect.Click, btnSelect.Click
        Dim CurrentRow As Integer
        ' Tag 0 cancels, 1 unchecks, 2 checks, and 3 and 4 uncheck or check all rows and set the
        ' header cell to "U" or "C".
        Select Case CType(sender, DevComponents.DotNetBar.ButtonItem).Tag
            Case 0
                With sprDURList.Sheets(0)
                    CurrentRow = .ActiveRowIndex
                    ' Block mode means several ranges or one range over more than one row. For
                    ' example, one 3-row range is a block, while one 1-row range uses only the
                    ' active row. AndAlso keeps GetSelection(0) from running when nothing is
                    ' selected.
                    If .SelectionCount > 0 AndAlso (.SelectionCount > 1 Or .GetSelection(0).RowCount > 1) Then
                        If blockDurPhamacyCancel() = True Then
                            listLoad()
                        End If
                    Else '한건 코드 삭제
                        If durPhamacyCancel(CurrentRow) = True Then
                            listLoad()
                        End If
                    End If
                End With
            Case 1
                With sprDURList.Sheets(0)
                    CurrentRow = .ActiveRowIndex
                    If .SelectionCount > 0 AndAlso (.SelectionCount > 1 Or .GetSelection(0).RowCount > 1) Then
                        blockChecked(False)
                    Else
                        oneChecked(CurrentRow, False)

                    End If
                End With
            Case 2
                With sprDURList.Sheets(0)
                    CurrentRow = .ActiveRowIndex
                    If .SelectionCount > 0 AndAlso (.SelectionCount > 1 Or .GetSelection(0).RowCount > 1) Then
                        blockChecked(True)
                    Else
                        oneChecked(CurrentRow, True)
                    End If
                End With
            Case 3
                allChecked(False)
                sprDURList.Sheets(0).ColumnHeader.Cells(0, 1).Value = "U"
            Case 4
                allChecked(True)
                sprDURList.Sheets(0).ColumnHeader.Cells(0, 1).Value = "C"
        End Select
  
    End Sub

    Private Function blockDurPhamacyCancel() As Boolean
        Dim Rtn As Boolean = False
        Dim Reason As String = ""
        Dim reasonCD As String = ""
        ' The reason is chosen once and reused for every selected row; declining stops before any
        ' COM work.
        If durCancelReasonSelect("", "", reasonCD, Reason) = False Then
            Msg("사유전송을 취소하였습니다.!!")
            Return False
        End If

        Dim saup As String = yangbangSaupSeek()
        Dim dur As New CsDUR
        dur.HIRADURCOMIniSave(saup)
        ' CreateObject throws when the HiraDur.Client ProgID is not registered.
        Dim durClient As IHIRAClient = CreateObject("HiraDur.Client")
        Dim dlAuto As Double = 0
        Dim intRow As Integer
        Rtn = False
        With sprDURList.Sheets(0)
            ' Scans to the last row holding data; a row counts as selected when its column-0 cell
            ' lies in the selection.
            For intRow = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .IsSelected(intRow, 0) = True Then
                    If .Cells(intRow, 1).CellType.ToString() = "ImageCellType" Then
                        dlAuto = 0
                        ' Text that is not numeric leaves dlAuto at 0, so that row is skipped.
                        If IsNumeric(.Cells(intRow, 22).Text) Then dlAuto = CDec(.Cells(intRow, 22).Text)
                        If dlAuto <> 0 Then
                            If Trim(.Cells(intRow, 24).Tag) = "2" Then
                                ' Rtn becomes True if any row cancels, so the caller reloads the
                                ' list even when other rows fail.
                                If oneDurPhamacyCancel(durClient, dlAuto, reasonCD, Reason) = True Then Rtn = True

                            End If
                        End If
                    End If
                End If
            Next intRow
        End With
        If durClient Is Nothing = False Then durClient = Nothing
        Return Rtn

    End Function

    Private Sub frmHiraDURPhamacy_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SpreadSetCursor(Me)
    End Sub
End Class
