''' <summary>
''' Looks up free slots and names in TF.Liquid and TF.Cocktail, converts button-table codes between
''' text and integers, and lists the cocktails that use a given liquid. The finders return the first
''' matching index, or -1 when nothing matches. Text codes map named entries to the reserved values
''' 250 to 255 and "C" codes to numbers offset by 16, and ButtTableIntToString maps them back.
''' objButtonTable keeps two pairs of integer grids, plain and rolled, read and written with 1-based
''' row and column indices.
''' </summary>
Module MiscFunctions
    Private Const BTNUM_PS1 = 251
    Private Const BTNUM_PS2 = 252
    Private Const BTNUM_PS3 = 253
    Private Const BTNUM_PS4 = 250
    Private Const BTNUM_Roll = 254
#Region "Finding functions"
    Public Function FindUnusedLiquid() As Integer
        For i As Integer = 1 To TF.MAX_LIQUIDS
            If Not TF.Liquid(i).Used Then Return i
        Next

        Return -1
    End Function

    Public Function FindUnusedCocktail() As Integer
        For i As Integer = 1 To TF.MAX_COCKTAILS
            If Not TF.Cocktail(i).Used Then Return i
        Next

        Return -1
    End Function

    Public Function FindLiquidByName(ByVal name As String) As Integer
        ' The search starts at index 0, so slot 0 is also compared, and the first slot with an
        ' equal name wins.
        For i As Integer = 0 To TF.MAX_LIQUIDS
            If TF.Liquid(i).Name = name Then Return i
        Next

        Return -1

    End Function

    Public Function FindCocktailByName(ByVal name As String) As Integer
        For i As Integer = 1 To TF.MAX_COCKTAILS
            If TF.Cocktail(i).Name = name Then Return i
        Next
        Return -1
    End Function

#End Region

    ''' <summary>
    ''' Converts a button-table text code to its number, for example "PS4" gives 250 and "*" gives
    ''' 255.
    ''' </summary>
    Public Function ButtTableStringToInt(ByVal bstr As String) As Integer
        Select Case bstr
            Case "PS1"
                Return BTNUM_PS1
            Case "PS2"
                Return BTNUM_PS2
            Case "PS3"
                Return BTNUM_PS3
            Case "PS4"
                Return BTNUM_PS4
            Case "R"
                Return BTNUM_Roll
            Case "*"
                Return 255
        End Select

        ' A "C" code adds 16 to its number, so "C5" gives 21. Any other string is converted to
        ' Integer as it stands, so "7" gives 7.
        If bstr.StartsWith("C") Then
            Return CDbl(bstr.Substring(1)) + 16
        Else
            Return bstr
        End If
    End Function

    ''' <summary>
    ''' Converts a number back to text. Both 0 and 255 come back as "*".
    ''' </summary>
    Public Function ButtTableIntToString(ByVal val As Integer) As String
        Select Case val
            Case BTNUM_PS1
                Return "PS1"
            Case BTNUM_PS2
                Return "PS2"
            Case BTNUM_PS3
                Return "PS3"
            Case BTNUM_PS4
                Return "PS4"
            Case BTNUM_Roll
                Return "R"
            Case 0, 255
                Return "*"
        End Select

        ' Numbers above 16 that are not reserved become "C" codes, so 21 gives "C5". Numbers of 16
        ' or less come back as plain digits, so 16 gives "16".
        If val > 16 Then
            Return "C" & val - 16
        Else
            Return val
        End If
    End Function

    ''' <summary>
    ''' Only used cocktails are checked. A cocktail is added once, however many of its ingredients
    ''' use the liquid. The list is empty when none do.
    ''' </summary>
    Public Function CocktailConflicts(ByVal removed_liquidnum As Integer) As List(Of Integer)
        Dim conflict As New List(Of Integer)

        For i As Integer = 1 To TF.MAX_COCKTAILS
            Dim c As objCocktail = TF.Cocktail(i)
            Dim l_used As Boolean = False
            If Not c.Used Then Continue For
            For j As Integer = 1 To TF.MAX_INGREDIENTS
                If c.Ingredient(j).LiquidNumber = removed_liquidnum Then l_used = True
            Next
            If l_used Then conflict.Add(i)
            c = Nothing
        Next

        Return conflict
    End Function

End Module

Public Class objButtonTable
    ''' <summary>
    ''' The rolled flag of the properties below chooses between each plain grid and its rolled twin.
    ''' </summary>
    Dim _Item(8, 16), _Item_Rolled(8, 16) As Integer
    Dim _ForcedPS(8, 16), _ForcedPS_Roll(8, 16) As Integer

    Sub New()

    End Sub

    ''' <summary>
    ''' Rows and columns are 1-based and shifted down by one, so R=1, S=1 reads element (0,0).
    ''' </summary>
    Default Public Property Item(ByVal R As Integer, ByVal S As Integer, Optional ByVal rolled As Boolean = False) As Integer
        Get
            If rolled Then
                Return _Item_Rolled(R - 1, S - 1)
            Else
                Return _Item(R - 1, S - 1)
            End If
        End Get
        Set(ByVal value As Integer)
            If rolled Then
                _Item_Rolled(R - 1, S - 1) = value
            Else
                _Item(R - 1, S - 1) = value
            End If
        End Set
    End Property

    Public Property ForcedPS(ByVal R As Integer, ByVal S As Integer, Optional ByVal rolled As Boolean = False) As Integer
        Get
            If rolled Then
                Return _ForcedPS_Roll(R - 1, S - 1)
            Else
                Return _ForcedPS(R - 1, S - 1)
            End If
        End Get
        Set(ByVal value As Integer)
            If rolled Then
                _ForcedPS_Roll(R - 1, S - 1) = value
            Else
                _ForcedPS(R - 1, S - 1) = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Compares just one grid pair, ForcedPS or Item, for the chosen rolled flag, over rows 1 to 8
    ''' and columns 1 to 16. It returns False at the first cell that differs.
    ''' </summary>
    Public Function IsEqualTo(ByVal BT2 As objButtonTable, ByVal rolled As Boolean, ByVal compareForcedPS As Boolean) As Boolean
        If compareForcedPS Then
            For r As Integer = 1 To 8
                For s As Integer = 1 To 16
                    If ForcedPS(r, s, rolled) <> BT2.ForcedPS(r, s, rolled) Then Return False
                Next
            Next
        Else
            For r As Integer = 1 To 8
                For s As Integer = 1 To 16
                    If Me.Item(r, s, rolled) <> BT2.Item(r, s, rolled) Then Return False
                Next

            Next
        End If
        Return True
    End Function


End Class
