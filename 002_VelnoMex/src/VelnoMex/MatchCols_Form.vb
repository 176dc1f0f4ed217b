' Holds part of a form class derived from Component.MyForm. It declares the form's controls as
' fields and, when the form loads, runs InitLvConds before the form is first shown. Every control
' field is declared WithEvents, so a method in the class can attach to that control's events with
' a Handles clause, as Form_Load does for the base Load event. The range fields fall into two
' parallel groups, each with its own OK and close buttons.
Namespace VelnoMex
Partial Public Class MatchCols_Form
    Inherits Component.MyForm

    ''' <summary>
    ''' Range inputs of the second group, which pairs with btnOk2 and btnClose2.
    ''' </summary>
    Friend WithEvents tbRngRowCond As Component.Textbox_rng
    Friend WithEvents Label32 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents tbRngDataArea As Component.Textbox_rng
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents tbRngRltArea As Component.Textbox_rng
    Friend WithEvents Label24 As Label
    Friend WithEvents tbRngColCondArea As Component.Textbox_rng
    Friend WithEvents Label25 As Label
    Friend WithEvents tbRngColCond As Component.Textbox_rng
    Friend WithEvents Label26 As Label
    Friend WithEvents btnClose2 As Button
    Friend WithEvents btnOk2 As Button
    Friend WithEvents ckF2 As CheckBox
    Friend WithEvents ckF3 As CheckBox
    Friend WithEvents ckF1 As CheckBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents PictureInfo4 As Component.PictureInfo
    Friend WithEvents PictureInfo3 As Component.PictureInfo
    Friend WithEvents PictureInfo5 As Component.PictureInfo
    Friend WithEvents PictureInfo6 As Component.PictureInfo
    Friend WithEvents CtlNum11 As Component.CtlNum
    Friend WithEvents CtlNum12 As Component.CtlNum
    Friend WithEvents CtlNum13 As Component.CtlNum
    Friend WithEvents CtlNum14 As Component.CtlNum
    Friend WithEvents Label12 As Label
    ''' <summary>
    ''' Range inputs of the first group, which pairs with btnOk and btnClose.
    ''' </summary>
    Friend WithEvents txtDataRng As Component.Textbox_rng
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents txtRltRng As Component.Textbox_rng
    Friend WithEvents Label3 As Label
    Friend WithEvents txtCondSourceRng As Component.Textbox_rng
    Friend WithEvents Label2 As Label
    Friend WithEvents txtCondRng As Component.Textbox_rng
    Friend WithEvents Label1 As Label
    Friend WithEvents btnOk As Button
    Friend WithEvents btnClose As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents HelpButtonB1 As Component.HelpButtonB

    ''' <summary>
    ''' Load is raised once, before the form first appears, so whatever InitLvConds sets up is ready
    ''' before the user can use any control.
    ''' </summary>
    Private Sub Form_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Call InitLvConds()
    End Sub

End Class
End Namespace
