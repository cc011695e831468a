' Stand-in for Microsoft.VisualBasic.Compatibility.VB6: the control arrays that the upgrade
' wizard left in frmODBCLogon's designer.
Imports System.ComponentModel

Namespace Microsoft.VisualBasic.Compatibility.VB6

    ''' <summary>
    ''' Control arrays here record nothing: SetIndex is empty, unlike the VB6 compatibility arrays,
    ''' which map each index to its control.
    ''' </summary>
    Public MustInherit Class BaseControlArray
        Inherits Component
        Implements ISupportInitialize

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class GroupBoxArray
        Inherits BaseControlArray

        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub

        Public Sub SetIndex(o As GroupBox, index As Short)
        End Sub
    End Class

    Public Class LabelArray
        Inherits BaseControlArray

        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub

        Public Sub SetIndex(o As Label, index As Short)
        End Sub
    End Class

End Namespace
