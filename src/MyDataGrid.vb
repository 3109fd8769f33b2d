Option Strict On
Option Explicit On 

Imports System.Windows.Forms
Imports System.ComponentModel

Partial Public Class MyDataGrid

        ''' <summary>
        ''' Raised for every command key the grid processes while it or its cell editor has focus;
        ''' keyData includes modifier flags.
        ''' </summary>
        Public Event CellKeyPressed(ByVal keyData As Keys)

        Public Sub New()
            MyBase.New()

            'This call is required by the Windows Form Designer.
            InitializeComponent()

            'Add any initialization after the InitializeComponent() call

        End Sub

        'until a better method of detecting key pressed while a cell in the data grid is selected
        'ProcessCmdKey function was changed to return the last key pressed 
        'instead of parent.text = keydata.tostring
        'if the app change this function revert to this
        'note parent.text was set to keyData.toString instead of 65535
        Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
            ' Needs a parent control: with no parent this line throws before the event is raised.
            Me.Parent.Text = CStr(65535)
            'Keep the last key pressed 
            RaiseEvent CellKeyPressed(keyData)
            ' Handlers run first; returning the base result keeps the grid's own navigation and
            ' editing keys working.
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

End Class
