''' <summary>
''' What liquid and cocktail slots share: slot number, name, and PLU and retail price per pour size.
''' </summary>
Public MustInherit Class objItem
    Public Property Used As Boolean
    Public Property Number As Integer
    Public Property Name As String

    Dim _PLU(4) As Integer
    Dim _Price(4) As Decimal

    Public Property PLU(ByVal ps As Integer) As Integer
        Get
            Return _PLU(ps)
        End Get
        Set(ByVal value As Integer)
            _PLU(ps) = value
        End Set
    End Property

    ''' <summary>
    ''' The retail price of pour size ps; Price and Retail are the same value.
    ''' </summary>
    Default Public Property Item(ByVal ps As Integer) As Decimal
        Get
            Return _Price(ps)
        End Get
        Set(ByVal value As Decimal)
            _Price(ps) = value
        End Set
    End Property

    Public Property Price(ByVal ps As Integer) As Decimal
        Get
            Return Item(ps)
        End Get
        Set(ByVal value As Decimal)
            Item(ps) = value
        End Set
    End Property

    Public Property Retail(ByVal ps As Integer) As Decimal
        Get
            Return Item(ps)
        End Get
        Set(ByVal value As Decimal)
            Item(ps) = value
        End Set
    End Property

    ''' <summary>
    ''' Makes the slot unused, numbered n, with the given name and no PLUs or prices.
    ''' </summary>
    Protected Sub ClearSlot(ByVal n As Integer, ByVal blankName As String)
        Used = False
        Number = n
        Name = blankName
        Array.Clear(_PLU, 0, _PLU.Length)
        Array.Clear(_Price, 0, _Price.Length)
    End Sub

    ''' <summary>
    ''' Whether slot, name (as the unit keeps its first nameLength characters, trimmed) and each
    ''' pour size's PLU and price (x100) are what the unit stores for other too.
    ''' </summary>
    Protected Function SameSlot(ByVal other As objItem, ByVal nameLength As Integer) As Boolean
        If Used <> other.Used OrElse Number <> other.Number Then Return False
        If Trim(RemoveNonStringChars(Left(Name, nameLength))) <> Trim(RemoveNonStringChars(Left(other.Name, nameLength))) Then Return False
        For ps = 1 To 4
            If PLU(ps) <> other.PLU(ps) OrElse Math.Round(Item(ps) * 100) <> Math.Round(other(ps) * 100) Then Return False
        Next
        Return True
    End Function
End Class

''' <summary>
''' One liquid slot of the unit: name, pour device, cost and four pour sizes. Amounts are in
''' ounces, times in ms; the unit keeps amounts x296, prices and cost x100.
''' </summary>
Public Class objLiquid
    Inherits objItem
    Public Property PourDevice As Integer
    Public Property CostPerL As Decimal

    Dim _PourAmount(4) As Decimal
    Dim _PourTime(4) As Integer

    ''' <summary>
    ''' The same price as CostPerL, per ounce (TF.mlPerOz ml to the ounce).
    ''' </summary>
    Public Property CostPerOz As Decimal
        Get
            Return CostPerL * TF.mlPerOz / 1000
        End Get
        Set(ByVal value As Decimal)
            CostPerL = value * 1000 / TF.mlPerOz
        End Set
    End Property

    Public Property PourAmount(ByVal ps As Integer) As Decimal
        Get
            Return _PourAmount(ps)
        End Get
        Set(ByVal value As Decimal)
            _PourAmount(ps) = value
        End Set
    End Property

    Public Property PourTime(ByVal ps As Integer) As Integer
        Get
            Return _PourTime(ps)
        End Get
        Set(ByVal value As Integer)
            _PourTime(ps) = value
        End Set
    End Property

    ''' <summary>
    ''' A clean, unused slot numbered n. Slot 0 stands for "no liquid" in cocktail ingredients.
    ''' </summary>
    Public Sub Initialize(ByVal n As Integer)
        ClearSlot(n, If(n = 0, "**NONE**", ""))
        PourDevice = 0
        CostPerL = 0
        For ps = 1 To 4
            _PourAmount(ps) = 0
            _PourTime(ps) = TF.Default_Cal
        Next
    End Sub

    ''' <summary>
    ''' Compares what the unit stores, at the unit's scale. Two unused slots are equal.
    ''' </summary>
    Public Function IsEqualTo(ByVal LIQ As objLiquid) As Boolean
        If Not Used AndAlso Not LIQ.Used Then Return True
        If Not SameSlot(LIQ, 24) OrElse PourDevice <> LIQ.PourDevice OrElse Math.Round(CostPerL * 100) <> Math.Round(LIQ.CostPerL * 100) Then Return False
        For ps = 1 To 4
            If Math.Round(PourAmount(ps) * TF.OunceCal) <> Math.Round(LIQ.PourAmount(ps) * TF.OunceCal) OrElse PourTime(ps) <> LIQ.PourTime(ps) Then Return False
        Next
        Return True
    End Function

End Class

''' <summary>
''' One of a cocktail's six ingredients: which liquid, and its amount (ounces) and pour time (ms)
''' at each pour size.
''' </summary>
Public Class objIngredient
    Public Property LiquidNumber As Integer

    Dim _PourAmount(4) As Decimal
    Dim _PourTime(4) As Integer

    Public Sub New()
        For ps = 1 To 4
            _PourTime(ps) = TF.Default_Cal
        Next
    End Sub

    Public ReadOnly Property Name As String
        Get
            Return TF.Liquid(LiquidNumber).Name
        End Get
    End Property

    Public Property PourAmount(ByVal ps As Integer) As Decimal
        Get
            Return _PourAmount(ps)
        End Get
        Set(ByVal value As Decimal)
            _PourAmount(ps) = value
        End Set
    End Property

    Public Property PourTime(ByVal ps As Integer) As Integer
        Get
            Return _PourTime(ps)
        End Get
        Set(ByVal value As Integer)
            _PourTime(ps) = value
        End Set
    End Property

End Class

''' <summary>
''' One cocktail slot of the unit: name, six ingredients, and PLU and retail price per pour size.
''' </summary>
Public Class objCocktail
    Inherits objItem
    Public Ingredient(TF.MAX_INGREDIENTS) As objIngredient

    Public Sub New()
        Initialize(0)
    End Sub

    ''' <summary>
    ''' What the ingredients of one pour of size ps cost.
    ''' </summary>
    Public ReadOnly Property Cost(ByVal ps As Integer) As Decimal
        Get
            Dim total As Decimal = 0
            For i = 1 To TF.MAX_INGREDIENTS
                If Ingredient(i).LiquidNumber <> 0 Then total += Ingredient(i).PourAmount(ps) * TF.Liquid(Ingredient(i).LiquidNumber).CostPerOz
            Next
            Return total
        End Get
    End Property

    ''' <summary>
    ''' A clean, unused slot numbered n, its ingredients set to no liquid.
    ''' </summary>
    Public Sub Initialize(ByVal n As Integer)
        ClearSlot(n, "")
        For i = 1 To TF.MAX_INGREDIENTS
            Ingredient(i) = New objIngredient
        Next
    End Sub

    ''' <summary>
    ''' Compares what the unit stores, at the unit's scale. Two unused slots are equal.
    ''' </summary>
    Public Function IsEqualTo(ByVal COCK As objCocktail) As Boolean
        If Not Used AndAlso Not COCK.Used Then Return True
        If Not SameSlot(COCK, 25) Then Return False
        For i = 1 To TF.MAX_INGREDIENTS
            If Ingredient(i).LiquidNumber <> COCK.Ingredient(i).LiquidNumber Then Return False
        Next
        For ps = 1 To 4
            For i = 1 To TF.MAX_INGREDIENTS
                If Math.Round(Ingredient(i).PourAmount(ps) * TF.OunceCal) <> Math.Round(COCK.Ingredient(i).PourAmount(ps) * TF.OunceCal) Then Return False
                If Ingredient(i).PourTime(ps) <> COCK.Ingredient(i).PourTime(ps) Then Return False
            Next
        Next
        Return True
    End Function
End Class
