Imports System.Linq

Public Class Dijkstra
    Private rank As Integer = 0
    ' An adjacency matrix which represent the graph
    Private L As Integer(,)
    ' A label vector, C(K)= -1 if vertex V(K) is in set C 
    ' C(K) = K if vertex V(K) is not yet considered 
    Private C As Integer()
    ' Distance to source 
    Public D As Integer()
    Private trank As Integer = 0
    ''' <summary>
    ''' paramArray must be at least paramRank x paramRank, otherwise the copy throws. Only its
    ''' top-left rank x rank block is copied. A negative entry means there is no edge.
    ''' </summary>
    Public Sub New(ByVal paramRank As Integer, ByVal [paramArray] As Integer(,))
        L = New Integer(paramRank - 1, paramRank - 1) {}
        C = New Integer(paramRank - 1) {}
        D = New Integer(paramRank - 1) {}
        rank = paramRank
        For i As Integer = 0 To rank - 1
            For j As Integer = 0 To rank - 1
                L(i, j) = [paramArray](i, j)
            Next
        Next
        For i As Integer = 0 To rank - 1
            C(i) = i
        Next
        ' Vertex 0 is the source. It is marked as done, and each D(i) starts as the direct
        ' edge length from vertex 0.
        C(0) = -1
        For i As Integer = 1 To rank - 1
            D(i) = L(0, i)
        Next
    End Sub

    Public Sub DijkstraSolving()
        Dim min As Integer = Integer.MaxValue 'MaxValue means infinity 
        Dim index As Integer = 0
        For i As Integer = 0 To rank - 1
            ' Only unfinished vertices that have been reached are candidates, one at distance 0
            ' too. A negative distance means the vertex has not been reached yet.
            If C(i) <> -1 AndAlso D(i) >= 0 AndAlso D(i) < min Then
                ' From vertex 1 (distance = 0) to vertex i, compare which one is more smaller
                min = D(i)
                ' select one vertex with smallest distance
                index = i
            End If
        Next
        ' Add vertex V(index) to set C
        C(index) = -1
        For i As Integer = 0 To rank - 1
            If L(index, i) >= 0 Then
                ' Reaching a vertex for the first time sets its distance through the vertex
                ' just selected. For example, min 3 plus an edge of 4 gives 7.
                If D(i) < 0 Then
                    D(i) = min + L(index, i)
                ElseIf D(index) + L(index, i) < D(i) Then
                    ' Check if it is possible that vertex V(index) is closer to vertex V(i) which is not yet considered 
                    D(i) = min + L(index, i)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Runs one selection step per vertex. After each step it writes the distances, then the
    ''' labels, to the console.
    ''' </summary>
    Public Sub Run()
        trank = 1
        While trank <= rank
            Me.DijkstraSolving()
            Console.WriteLine("iteration" + trank.ToString())
            For i As Integer = 0 To rank - 1
                Console.Write(D(i).ToString() + " ")
            Next
            Console.WriteLine("")
            For i As Integer = 0 To rank - 1
                Console.Write(C(i).ToString() + " ")
            Next
            Console.WriteLine("")
            trank += 1
        End While
    End Sub
End Class
