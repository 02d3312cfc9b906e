''' <summary>
''' What the loaders and the p_* procedures share: the list of control arrays, the handing out
''' of their members step by step, and the scaling of the 800 by 600 design units.
''' </summary>
Public Module controlli
    Private ReadOnly schiere As New List(Of KeyValuePair(Of String, Control()))
    Private ReadOnly contatori As New Dictionary(Of Object, Integer)
    Private ReadOnly passi As New Dictionary(Of Object, String)
    Private ReadOnly primi As New Dictionary(Of Object, Integer)

    ''' <summary>Creates members 1..n of an array, hidden, on MainForm, and lists it under its tag.</summary>
    Function nuovi(Of T As {Control, New})(ByVal n As Integer, ByVal nome As String) As T()
        Dim arr(n) As T
        For i As Integer = 1 To n
            arr(i) = New T()
            arr(i).Visible = False
            MainForm.Controls.Add(arr(i))
        Next
        schiere.Add(New KeyValuePair(Of String, Control())(nome, arr))
        Return arr
    End Function

    ''' <summary>
    ''' The first of the next n free members of arr. Within one step the calls follow one another;
    ''' a new screen, exercise or step, or scarica_es, starts again at member 1.
    ''' </summary>
    Function prendi(ByVal arr As Object, ByVal n As Integer) As Integer
        Dim passo As String = n_intervento & "/" & esercx & "/" & ActiveStep
        If Not passi.ContainsKey(arr) OrElse passi(arr) <> passo Then
            passi(arr) = passo
            contatori(arr) = 0
        End If
        Dim primo As Integer = contatori(arr) + 1
        contatori(arr) += n
        primi(arr) = primo
        Return primo
    End Function

    ''' <summary>The first member that the last call on arr took in this step (1 when none did).</summary>
    Function ultimo_primo(ByVal arr As Object) As Integer
        Dim passo As String = n_intervento & "/" & esercx & "/" & ActiveStep
        If primi.ContainsKey(arr) AndAlso passi(arr) = passo Then Return primi(arr)
        Return 1
    End Function

    ''' <summary>Hides every member of every array and hands them out again from 1.</summary>
    Sub nascondi_tutti()
        For Each s In schiere
            For i As Integer = 1 To UBound(s.Value)
                s.Value(i).Visible = False
                s.Value(i).Tag = Nothing
            Next
        Next
        contatori.Clear()
        passi.Clear()
        primi.Clear()
    End Sub

    ''' <summary>The tag of the array that holds c, and its index there (0 when none does).</summary>
    Function indice(ByVal c As Object, ByRef nome As String) As Integer
        For Each s In schiere
            Dim i As Integer = Array.IndexOf(s.Value, c)
            If i > 0 Then
                nome = s.Key
                Return i
            End If
        Next
        nome = ""
        Return 0
    End Function

    Function SX(ByVal v As Object) As Integer
        Return CInt(v * rs)
    End Function

    Function SY(ByVal v As Object) As Integer
        Return CInt(v * FontScale)
    End Function

    Function SF(ByVal size As Object) As Single
        Return CSng(size * FontScale)
    End Function

    ''' <summary>Item k of a parallel array; a shorter array repeats its last value, a single value stands for all.</summary>
    Function Item(ByVal arr As Object, ByVal k As Integer) As Object
        If TypeOf arr Is Array Then
            Dim a As Array = arr
            If a.Length = 0 Then Return Nothing
            Return a.GetValue(Math.Min(k, a.GetUpperBound(0)))
        End If
        Return arr
    End Function
End Module
