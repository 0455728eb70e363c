' Makes a form an MDI child of FrmMainEcho, sizes it with MisuraInt, then runs it through the
' Prog, ZenvozoForm and BindMathLogic setup calls.
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.Rendering
Imports System.Drawing
Imports it.zenvozo.base

Module modCom

    Public Sub Inizializza(ByRef frm As System.Windows.Forms.Form)
        frm.MdiParent = FrmMainEcho
        frm.Size = FrmMainEcho.MisuraInt()
        Prog.ColForm(frm)
        ZenvozoForm.InitFormFiglio(frm)
        BindMathLogic(frm)
    End Sub


End Module
