Imports System.Collections
Public Class SorterClass


    Implements System.Collections.IComparer
    Public Cnt As Int32
    Public Function Compare(ByVal a As Object, _
    ByVal b As Object) _
    As Integer _
    Implements IComparer.Compare


        ' Cast the objects to be compared to TreeNode objects.
        Dim Lft As String = CType(b, TreeNode).Text
        ' Operands are swapped and the result negated, giving plain ascending text order.
        Dim Rgt As String = CType(a, TreeNode).Text
        Dim Compare_result As Integer = String.Compare(Lft, Rgt)
        Compare_result *= -1
        ' "with" entries sort first, whichever side they are on; two of them sort as any two others.
        Dim aWith As Boolean = CType(a, TreeNode).Text = "with" OrElse Microsoft.VisualBasic.Left(CType(a, TreeNode).Text, 5) = "with "
        Dim bWith As Boolean = CType(b, TreeNode).Text = "with" OrElse Microsoft.VisualBasic.Left(CType(b, TreeNode).Text, 5) = "with "
        If aWith And Not bWith Then Return -1
        If bWith And Not aWith Then Return 1
        ' Children of a "with weight of" node sort by ImageKey, not text.
        If CType(a, TreeNode).Level > 0 Then
            If CType(a, TreeNode).Parent.Text.ToUpper = "WITH WEIGHT OF" Then
                Return String.Compare(CType(a, TreeNode).ImageKey, CType(b, TreeNode).ImageKey)
            End If
        End If

        Return Compare_result
    End Function 'Compare


End Class
