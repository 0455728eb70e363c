' Designer-generated part of a form derived from MyForm that declares the grid column fields and a
' ClsCalpestio field, and releases the designer's component container when the form is disposed.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FrmCalpestio
    Inherits MyForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' The container is released only on explicit disposal, not from the finalizer, and
            ' only if it was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods in this class attach to these column objects' events through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents ColDescr As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMassaSup As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colArea As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLnw As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRw As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStrAdd As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDLw As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDRw As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAggAdd As Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents colCalcAdd As Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents colImg As Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewButtonColumn1 As Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column2 As Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' No initializer is given here, so the field is Nothing until code assigns it.
    ''' </summary>
    Private calp As ClsCalpestio

End Class
