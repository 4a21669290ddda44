''' <summary>
''' A panel of toggle buttons that keeps a list of integer option codes for an IGraph. Each button's
''' Click handler passes fixed codes to GraphOptionHelper. The helper flips the button, adds or
''' removes those codes in m_Options depending on the button's new state, and then calls
''' m_Graph.Graph(). Some buttons carry one code and some carry a pair. Callers read the current
''' codes through Options.
''' </summary>
Friend NotInheritable Class OptionsControl

    ''' <summary>
    ''' Supplied once by the constructor and used after every toggle to trigger Graph().
    ''' </summary>
    Private m_Graph As IGraph
    ''' <summary>
    ''' Holds the boxed Int32 codes of every button that is currently on, in the order they were
    ''' switched on.
    ''' </summary>
    Private m_Options As New ArrayList

    Sub New(ByVal iGraph As IGraph)

        MyBase.New()

        InitializeComponent()

        ' Makes the control fill its parent container.
        Me.Dock = DockStyle.Fill
        m_Graph = iGraph

    End Sub


    Friend ReadOnly Property Options() As ArrayList
        Get
            ' The list is returned as a shallow copy so callers cannot add or remove codes in the
            ' internal list. Copying the references is enough because boxed integers cannot be
            ' changed.
            Return CType(m_Options.Clone, ArrayList)
        End Get
    End Property

    ''' <summary>
    ''' The button is toggled before IsON is read, so the branch follows the new state. For example,
    ''' clicking btn_DTN while it is off turns it on and adds 1, and a second click turns it off and
    ''' removes 1. Graph() runs last, so it sees the list after the change.
    ''' </summary>
    Private Sub GraphOptionHelper(ByVal i_Option As Int32, ByVal btn As Button)

        ButtonFunctions.Toggle(btn)
        ' ArrayList.Remove deletes only the first matching entry and does nothing if the code is
        ' absent.
        If ButtonFunctions.IsON(btn) Then m_Options.Add(i_Option) Else m_Options.Remove(i_Option)
        m_Graph.Graph()

    End Sub

    ''' <summary>
    ''' Pair variant: both codes are added or removed together, so a button such as btn_StdTN
    ''' contributes 12 and 13 as a unit.
    ''' </summary>
    Private Sub GraphOptionHelper(ByVal i_Option As Int32, ByVal i_Option2 As Int32, ByVal btn As Button)

        ButtonFunctions.Toggle(btn)
        ' In a single-line If, the statements joined by colons before Else form the Then branch
        ' and the rest form the Else branch, so each branch handles both codes.
        If ButtonFunctions.IsON(btn) Then m_Options.Add(i_Option) : m_Options.Add(i_Option2) Else m_Options.Remove(i_Option) : m_Options.Remove(i_Option2)
        m_Graph.Graph()

    End Sub

    ''' <summary>
    ''' Each handler below follows this pattern and differs only in the fixed code or codes it
    ''' passes for its own button.
    ''' </summary>
    Private Sub btn_DTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_DTN.Click

        GraphOptionHelper(1, btn_DTN)

    End Sub

    Private Sub btn_DMN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_DMN.Click

        GraphOptionHelper(2, btn_DMN)

    End Sub

    Private Sub btn_DFN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_DFN.Click

        GraphOptionHelper(3, btn_DFN)

    End Sub

    Private Sub btn_DTB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_DTB.Click

        GraphOptionHelper(4, btn_DTB)

    End Sub

    Private Sub btn_DTD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_DTD.Click

        GraphOptionHelper(5, btn_DTD)

    End Sub

    Private Sub btn_DMD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_DMD.Click

        GraphOptionHelper(6, btn_DMD)

    End Sub

    Private Sub btn_DFD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_DFD.Click

        GraphOptionHelper(7, btn_DFD)

    End Sub

    Private Sub btn_TN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_TN.Click

        GraphOptionHelper(11, btn_TN)

    End Sub

    ''' <summary>
    ''' Uses the two-code overload, as btn_StdMN, btn_StdFN, btn_StdGD, btn_StdKI and btn_StdICE
    ''' also do.
    ''' </summary>
    Private Sub btn_StdTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_StdTN.Click

        GraphOptionHelper(12, 13, btn_StdTN)

    End Sub

    Private Sub btn_MN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_MN.Click

        GraphOptionHelper(14, btn_MN)

    End Sub

    Private Sub btn_StdMN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_StdMN.Click

        GraphOptionHelper(15, 16, btn_StdMN)

    End Sub

    Private Sub btn_FN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_FN.Click

        GraphOptionHelper(17, btn_FN)

    End Sub

    Private Sub btn_StdFN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_StdFN.Click

        GraphOptionHelper(18, 19, btn_StdFN)

    End Sub

    Private Sub btn_TB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_TB.Click

        GraphOptionHelper(21, btn_TB)

    End Sub

    Private Sub btn_TD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_TD.Click

        GraphOptionHelper(22, btn_TD)

    End Sub

    Private Sub btn_MD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_MD.Click

        GraphOptionHelper(23, btn_MD)

    End Sub

    Private Sub btn_FD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_FD.Click

        GraphOptionHelper(24, btn_FD)

    End Sub

    Private Sub btn_GD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_GD.Click

        GraphOptionHelper(31, btn_GD)

    End Sub

    Private Sub btn_StdGD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_StdGD.Click

        GraphOptionHelper(32, 33, btn_StdGD)

    End Sub

    Private Sub btn_KI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_KI.Click

        GraphOptionHelper(34, btn_KI)

    End Sub

    Private Sub btn_StdKI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_StdKI.Click

        GraphOptionHelper(35, 36, btn_StdKI)

    End Sub

    Private Sub btn_ICE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ICE.Click

        GraphOptionHelper(37, btn_ICE)

    End Sub

    Private Sub btn_StdICE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_StdICE.Click

        GraphOptionHelper(38, 39, btn_StdICE)

    End Sub

    ''' <summary>
    ''' Like every other handler, it passes a code, here 41, that no other button uses.
    ''' </summary>
    Private Sub btn_TPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_TPS.Click

        GraphOptionHelper(41, btn_TPS)

    End Sub

End Class
