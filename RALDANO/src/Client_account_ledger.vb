' Designer half of the client account ledger form: it declares grid columns, two of them button
' columns, and a reference to another form, and releases the form's component container on
' disposal.
Imports System.Security.Cryptography
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports Org.BouncyCastle.Utilities

Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Client_account_ledger
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on explicit disposal and only if the container was
            ' created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally ensures the base form is disposed even if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Credit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these button columns.
    ''' </summary>
    Friend WithEvents Editbt As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents Printbtn As System.Windows.Forms.DataGridViewButtonColumn

    ''' <summary>
    ''' No initializer, so this stays Nothing until assigned.
    ''' </summary>
    Friend MainFormShared As System.Windows.Forms.Form



End Class
