' Declares a Windows Forms window that holds a working context, toolbar and filter controls for
' branches, and data access objects for users, groups, group members, resources, group resources,
' branches and branch members. Dispose releases the component container before the base form
' cleans itself up.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SecurityFormAdvanced
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if releasing the components throws.
        Try
            ' The components are released only on an explicit Dispose call and only when the
            ' container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls' events.
    ''' </summary>
    Friend WithEvents TlsBranches As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TxtBranchesNameFilter As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LbBranchesSubtitle As System.Windows.Forms.Label

    ''' <summary>
    ''' Contexto actual de trabajo.
    ''' </summary>
    Private Context As AcsContext

    ''' <summary>
    ''' These data access fields stay Nothing until the form assigns them.
    ''' </summary>
    Private TsecUsersDao As TsecUsersDao
    Private TsecGroupDao As TsecGroupDao
    Private TsecGroupMembersDao As TsecGroupMembersDao
    Private TsecResourcesDao As TsecResourcesDao
    Private TsecGroupResourcesDao As TsecGroupResourcesDao

    Private TmtnBranchesDao As TmtnBranchesDao
    Private TmtnBranchMembersDao As TmtnBranchMembersDao

End Class
