' Designer-side part of a partial form class. It releases the designer's component container on
' dispose, declares the settings panel and its three buttons, and holds fields for a DUR client,
' prescription, result set and several flags.
Imports jalteTix.HiraDur
Imports pelnodexModCommon.pelnodexConstants
Imports pelnodexModels
Imports FarPoint.Win.Spread

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmHiraDurReason
    Inherits DevComponents.DotNetBar.OfficeForm

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form is disposed even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlSetting As pelnodexControls.UserFlyOutPanel
    Friend WithEvents btn초기화 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn화면저장 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSetting As DevComponents.DotNetBar.ButtonX

    ''' <summary>
    ''' Declared Public, so any code holding the form can read or replace these objects and flags.
    ''' </summary>
    Public durClient As IHIRAClient
    Public durPres As IHIRAPrescription
    Public durRltSet As IHIRAResultSet
    ''' <summary>
    ''' Dim at class level makes this field Private, unlike the Public fields around it.
    ''' </summary>
    Dim nIndex As Long
    Public durCancel As Boolean
    Public patientInfo As Boolean
    Public durPhamacy As Boolean
    Public Ymd As String

End Class
