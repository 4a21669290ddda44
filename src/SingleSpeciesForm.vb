' Partial Windows form that implements IGraph and IProgressBar and keeps a name, a fixed grid row
' height, two arrays and an options control.
Partial Friend NotInheritable Class SingleSpeciesForm
    Inherits System.Windows.Forms.Form
    Implements IGraph
    Implements IProgressBar

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region

    Private m_SSPName As String

    Private Const GridRowHeight As Integer = 24
    Private m_SA_Types() As SA_Types
    Private m_SA_Ages() As Integer
    Private m_GraphOptions As OptionsControl
End Class
