' Declares, as part of a designer-marked partial form class inheriting MyForm, the radio button,
' panels, text boxes, labels and grid columns the form uses, plus three private object fields;
' nothing in this part creates any of them, so every field stays Nothing until other code assigns
' it.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FrmDivInt
    Inherits MyForm

    'Necessaria per Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods in the class handle these controls' events through Handles clauses,
    ''' and assigning a new instance moves those handlers to it.
    ''' </summary>
    Friend WithEvents rbtTipoAmb1 As RadioButton
    Friend WithEvents pnlUte As Panel
    Friend WithEvents pnlCAM As Panel
    Friend WithEvents pnlDPCM As Panel
    Friend WithEvents colImgPerc As DataGridViewImageColumn
    Friend WithEvents Column5 As DataGridViewTextBoxColumn
    Friend WithEvents Column6 As DataGridViewTextBoxColumn
    Friend WithEvents txtDnTwUte As TextBox
    Friend WithEvents txtRwUte As TextBox
    Friend WithEvents Label34 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents colImgPar As DataGridViewImageColumn
    ''' <summary>
    ''' A button column raises CellContentClick on its grid when a cell button is pressed; the
    ''' column itself has no Click event.
    ''' </summary>
    Friend WithEvents colAggPar As DataGridViewButtonColumn
    Friend WithEvents ColDescr As DataGridViewTextBoxColumn
    Friend WithEvents colMassaSup As DataGridViewTextBoxColumn
    Friend WithEvents colArea As DataGridViewTextBoxColumn
    Friend WithEvents colRw As DataGridViewTextBoxColumn
    Friend WithEvents colStrAdd As DataGridViewTextBoxColumn
    Friend WithEvents colDRw As DataGridViewTextBoxColumn
    Friend WithEvents colAggAdd As DataGridViewButtonColumn
    Friend WithEvents colCalcAdd As DataGridViewButtonColumn
    Friend WithEvents Column3 As DataGridViewImageColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents colImg As DataGridViewImageColumn
    Friend WithEvents DataGridViewButtonColumn1 As DataGridViewButtonColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column7 As DataGridViewTextBoxColumn
    Friend WithEvents Column8 As DataGridViewTextBoxColumn
    Friend WithEvents Column9 As DataGridViewTextBoxColumn

    ''' <summary>
    ''' Dim at class level makes these fields Private, and they hold Nothing until assigned.
    ''' </summary>
    Dim div As ClsDivisorio
    Dim elem As ClsPareteAcu
    Dim giunto As ClsGiunto

End Class
