' Designer-side part of the recipe editing form: it declares the form's grid column fields and
' some editing state. On teardown it disposes the designer's component container before the base
' form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FEditRecipe
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' Components are released only on an explicit Dispose, not during finalization, and
            ' only when the container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets other parts of this partial class handle these columns' events through
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents STitle As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents _Mnozstvi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents _Jednotka As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents _Surovina As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents _Picture As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents SPicture As System.Windows.Forms.DataGridViewTextBoxColumn

    Dim EditR As Integer
    Dim EditS As Integer
    Dim NoValid As Boolean
    Private mActualRow As Integer
    Private mActualColumn As Integer
    Private mLastBackspace As Boolean
    Private mNoQuest As Boolean

End Class
