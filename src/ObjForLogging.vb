''' <summary>
''' Totals one unit's logged pours into per-liquid amounts. InventoryReport makes one objPourCount
''' per liquid slot from 0 to TF.MAX_LIQUIDS, adds each shot's Amount_Actual by its Number, then
''' adds each cocktail's ingredient pour amounts times its counts for sizes 1-4, and returns only
''' liquids with a positive total. objPourCount keeps per-size counts behind its default indexer.
''' objSerialError carries an error flag with source and type text.
''' </summary>
Public Class objPourReport
    Public Property Time As Date
    Public Property UnitName As String
    Public Property SerialNumber As String
    Public Property Shots As New List(Of objPourCount)
    Public Property Cocktails As New List(Of objPourCount)

    Public ReadOnly Property InventoryReport As List(Of objPourCount)
        Get
            Dim PourList As New List(Of objPourCount)
            Dim Loop1 As Integer
            Dim singStorageCount As objPourCount
            ' Each list position equals its liquid number, so later lookups by Number or
            ' LiquidNumber find the right slot.
            For Loop1 = 0 To TF.MAX_LIQUIDS
                singStorageCount = New objPourCount
                singStorageCount.Number = Loop1
                singStorageCount.Name = TF.Liquid(Loop1).Name
                PourList.Add(singStorageCount)
            Next
            For Each singLogPartAmount As objPourCount In Shots
                ' A shot's Number outside 0 to TF.MAX_LIQUIDS makes this index throw.
                With PourList(singLogPartAmount.Number)
                    .Amount_Actual += singLogPartAmount.Amount_Actual
                End With
            Next
            Dim Piece As Integer
            Dim EachIngredient As Integer
            Dim singIngredient As objIngredient
            For Each drink As objPourCount In Cocktails
                For Piece = 1 To 4
                    For EachIngredient = 1 To TF.MAX_INGREDIENTS
                        singIngredient = TF.Cocktail(drink.Number).Ingredient(EachIngredient)
                        ' Ingredients with liquid number 0 are skipped, so slot 0 never gets
                        ' cocktail amounts.
                        If Not (singIngredient.LiquidNumber = 0) Then
                            With PourList(singIngredient.LiquidNumber)
                                ' For example, PourAmount(2) = 1.5 with 4 drinks poured at size 2
                                ' adds 6.0 to that liquid.
                                .Amount_Actual += (singIngredient.PourAmount(Piece) * drink(Piece))
                            End With
                        End If
                    Next
                Next
            Next
            'the storage equivalent to the return values is only the amounts entered.
            'zero amounts are eliminated.
            Dim Result As New List(Of objPourCount)
            For Each singliquid In PourList
                ' Zero and negative totals are both left out.
                If singliquid.Amount_Actual > 0 Then
                    Result.Add(singliquid)
                End If
            Next
            Return Result
        End Get
    End Property

End Class
Public Class objSerialError
    Public Property SerError As Boolean = False
    Public Property ErrorSource As String = ""
    Public Property ErrorType As String = ""
End Class
''' <summary>
''' The pour counts of one liquid (shots) or cocktail for pour sizes 1-4, with what they poured,
''' cost and brought in.
''' </summary>
Public Class objPourCount
    Public Property Number As Integer
    Public Property Name As String
    Public Property Type As Integer
    Public Property Amount_Actual As Decimal
    Public Property TotalCost As Decimal
    Public Property TotalRetail As Decimal

    ''' <summary>
    ''' Holds indices 0-4, and the report reads only sizes 1-4; any other index throws.
    ''' </summary>
    Dim _Count(4) As Integer

    Default Public Property Item(ByVal ps As Integer) As Integer
        Get
            Return _Count(ps)
        End Get
        Set(ByVal value As Integer)
            _Count(ps) = value
        End Set
    End Property

    Public ReadOnly Property TotalProfit As Decimal
        Get
            Return TotalRetail - TotalCost
        End Get
    End Property
End Class
