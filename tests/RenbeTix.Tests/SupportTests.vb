''' <summary>
''' The Support rules that money, permissions and settings rest on.
''' </summary>
Public Class SupportTests

  <Fact>
  Public Sub RoundingHalvesGoAwayFromZeroAndTruncationTowardZero()
    Assert.Equal(2.35D, cGen.Round(2.345D, cEnum.Round.OneCent))
    Assert.Equal(-2.35D, cGen.Round(-2.345D, cEnum.Round.OneCent))
    Assert.Equal(1.01D, cGen.Round(1.005D, cEnum.Round.OneCent))
    Assert.Equal(-1.01D, cGen.Round(-1.005D, cEnum.Round.OneCent))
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

  ''' <summary>
  ''' The e-file postmark of Forms 941 and 944: the local time in ISO form, 24-hour, with a signed
  ''' offset from UTC.
  ''' </summary>
  <Fact>
  Public Sub TimeStampIsTheLocalTimeWithASignedOffset()
    Dim ls_Stamp As String = cGenB.TimeStamp()
    Assert.Matches("^\d{4}-\d{2}-\d{2}T\d{2}:\d{2}:\d{2}[+-]\d{2}:\d{2}$", ls_Stamp)
    Dim lo_Stamp As DateTimeOffset = DateTimeOffset.ParseExact(ls_Stamp, "yyyy-MM-dd'T'HH:mm:sszzz", Globalization.CultureInfo.InvariantCulture)
    Assert.True(Math.Abs((lo_Stamp - DateTimeOffset.Now).TotalMinutes) < 2, ls_Stamp)
  End Sub

  ''' <summary>
  ''' A Canadian postal code typed with its space keeps one space.
  ''' </summary>
  <Fact>
  Public Sub ACanadianPostalCodeTypedWithItsSpaceKeepsOneSpace()
    Assert.Equal("K1A 0B1", cGen.FormatString("K1A 0B1", cEnum.ValidateDataType.PostalCode))
    Assert.Equal("K1A 0B1", cGen.FormatString("k1a0b1", cEnum.ValidateDataType.PostalCode))
  End Sub

End Class
