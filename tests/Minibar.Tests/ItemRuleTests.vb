''' <summary>
''' The rules the setup jobs rest on: one cost in two units, a cocktail's cost, the upload check
''' at the unit's scale, and the button-table codes.
''' </summary>
Public Class ItemRuleTests

    <Fact>
    Public Sub CostPerOzAndCostPerLAreOnePrice()
        ' Setting either unit rewrites the other through the fluid-ounce factor of 29.5735 mL. So
        ' 20 per liter reads back as 0.59147 per ounce, and 0.5 per ounce reads back as about
        ' 16.907 per liter.
        Dim liq As New objLiquid
        liq.CostPerL = 20D
        Assert.Equal(20D * 29.5735D / 1000, liq.CostPerOz)
        liq.CostPerOz = 0.5D
        Assert.Equal(0.5D * 1000 / 29.5735D, liq.CostPerL)
    End Sub

    <Fact>
    Public Sub CocktailCostAddsItsIngredientsAtThatPourSize()
        OnUi(Sub()
                 Dim f = StartProgram()
                 ' Cost at a pour size is each ingredient's pour amount times its liquid's cost
                 ' per ounce: 1.5 × 0.4 + 0.25 × 1 = 0.85. Ingredient 5 has an amount but no
                 ' liquid, so it adds nothing. Size 1 has no amounts, so it costs 0.
                 f.Liquid(2).CostPerOz = 0.4D
                 f.Liquid(5).CostPerOz = 1D
                 Dim c = f.Cocktail(3)
                 c.Ingredient(1).LiquidNumber = 2 : c.Ingredient(1).PourAmount(2) = 1.5D
                 c.Ingredient(4).LiquidNumber = 5 : c.Ingredient(4).PourAmount(2) = 0.25D
                 c.Ingredient(5).PourAmount(2) = 9D
                 ' Rounding to ten places absorbs any remainder left by the ounce-to-liter
                 ' conversion.
                 Assert.Equal(0.85D, Math.Round(c.Cost(2), 10))
                 Assert.Equal(0D, c.Cost(1))
             End Sub)
    End Sub

    <Fact>
    Public Sub UploadCheckComparesAtTheUnitsScale()
        OnUi(Sub()
                 StartProgram()
                 Dim a As New objLiquid, b As New objLiquid
                 ' Two unused items compare equal even though their numbers and names differ.
                 a.Initialize(3) : b.Initialize(7)
                 b.Name = "other"
                 Assert.True(a.IsEqualTo(b))
                 a.Used = True : a.Name = "Whiskey" : a.CostPerOz = 0.6D : a.PourAmount(1) = 1.01D : a.Retail(1) = 4.555D
                 ' b holds values at the unit's precision: a trailing space on the name, cost per
                 ' liter to two places, the pour amount on a 1/296 step and retail to cents. All
                 ' of these still compare equal. b skips Initialize, so its pour times are set by
                 ' hand.
                 b = New objLiquid With {.Used = True, .Number = 3, .Name = "Whiskey ", .CostPerL = Math.Round(a.CostPerL, 2)}
                 b.PourAmount(1) = Math.Round(1.01D * 296) / 296 : b.Retail(1) = 4.56D
                 For ps = 1 To 4
                     b.PourTime(ps) = 1500
                 Next
                 Assert.True(a.IsEqualTo(b))
                 ' 0.01 is larger than one 1/296 step (about 0.0034), so the amounts now differ at
                 ' the unit's scale.
                 b.PourAmount(1) += 0.01D
                 Assert.False(a.IsEqualTo(b))

                 Dim c As New objCocktail, d As New objCocktail
                 c.Used = True : d.Used = True
                 ' Cocktails compare each ingredient's liquid and then its pour times, so each
                 ' mismatch alone makes them unequal.
                 c.Ingredient(6).LiquidNumber = 2
                 Assert.False(c.IsEqualTo(d))
                 d.Ingredient(6).LiquidNumber = 2 : d.Ingredient(6).PourTime(4) = 900
                 Assert.False(c.IsEqualTo(d))
                 c.Ingredient(6).PourTime(4) = 900
                 Assert.True(c.IsEqualTo(d))
             End Sub)
    End Sub

    <Fact>
    Public Sub ButtonTableCodesGoBothWays()
        ' Pour-size and special codes sit at the top of the byte range, "C" codes are offset by 16
        ' (C5 is 21, C48 is 64), and plain numbers pass through unchanged.
        Dim codes = {"PS1", "PS2", "PS3", "PS4", "R", "*", "C5", "C48", "16", "1"}
        Dim values = {251, 252, 253, 250, 254, 255, 21, 64, 16, 1}
        Assert.Equal(values, codes.Select(Function(c) ButtTableStringToInt(c)).ToArray())
        Assert.Equal(codes, values.Select(Function(v) ButtTableIntToString(v)).ToArray())
        ' 0 has no code of its own and reads back as "*", like 255.
        Assert.Equal("*", ButtTableIntToString(0))
    End Sub

End Class
