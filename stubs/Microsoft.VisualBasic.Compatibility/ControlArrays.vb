' Stand-in for the control arrays of the VB6 compatibility library (Microsoft.VisualBasic.Compatibility),
' which is not to be had here: only the members that xlsDiff2010's formMain calls.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.Compatibility.VB6

    ''' <summary>
    ''' Controls of one kind, each set at a Short index, as a VB6 form's control array.
    ''' </summary>
    Public MustInherit Class ControlArray(Of T As Control)
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly controls As New Dictionary(Of Short, T)

        Protected Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Overridable Sub SetIndex(ByVal o As T, ByVal index As Short)
            controls(index) = o
        End Sub

        Public Function GetIndex(ByVal o As T) As Short
            For Each pair As KeyValuePair(Of Short, T) In controls
                If pair.Value Is o Then Return pair.Key
            Next
            Throw New ArgumentException("The control is not in this array.", "o")
        End Function

        Default Public ReadOnly Property Item(ByVal index As Short) As T
            Get
                Return controls(index)
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class ButtonArray
        Inherits ControlArray(Of Button)

        ''' <summary>Raised by each button of the array, with that button as sender.</summary>
        Public Event Click As EventHandler

        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub

        Public Overrides Sub SetIndex(ByVal o As Button, ByVal index As Short)
            MyBase.SetIndex(o, index)
            AddHandler o.Click, AddressOf OnButtonClick
        End Sub

        Private Sub OnButtonClick(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent Click(sender, e)
        End Sub
    End Class

    Public Class ComboBoxArray
        Inherits ControlArray(Of ComboBox)

        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class GroupBoxArray
        Inherits ControlArray(Of GroupBox)

        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class RadioButtonArray
        Inherits ControlArray(Of RadioButton)

        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

End Namespace
