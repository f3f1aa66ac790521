''' <summary>
''' The Support rules that money, permissions and settings rest on.
''' </summary>
Public Class SupportTests

  <Fact>
  Public Sub RoundingHalvesGoAwayFromZeroAndTruncationTowardZero()
    Assert.Equal(2.35D, cGen.Round(2.345D, cEnum.Round.OneCent))
    Assert.Equal(-2.35D, cGen.Round(-2.345D, cEnum.Round.OneCent))
    Assert.Equal(3D, cGen.Round(2.5D, cEnum.Round.Dollar))
    Assert.Equal(-2.34D, cGen.Round(-2.349D, cEnum.Round.TruncateToCents))
  End Sub

  <Fact>
  Public Sub FlagBitsAreSetCheckedAndResetInTheirHexDigit()
    Dim ls_Flags As String = "0000"
    ls_Flags = cGen.BitSet(ls_Flags, 6)
    Assert.Equal("0400", ls_Flags)
    Assert.True(cGen.BitCheck(ls_Flags, 6))
    Assert.False(cGen.BitCheck(ls_Flags, 5))
    Assert.Equal("0000", cGen.BitReset(ls_Flags, 6))
  End Sub

End Class
