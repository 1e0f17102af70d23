Namespace NNM
''' <summary>
''' Used for CMI Case for the 'RaceMUCode' column of the Case_CMI table, this holds Meaningful Use data for Race.
''' </summary>
''' <remarks></remarks>
Public Enum RaceMUCodeEnum
  ''' <summary>
  ''' DeclinedToSpecify is 3 here, while it is 0 in EthnicityMUCodeEnum.
  ''' </summary>
  AmericanIndianOrAlaskaNative
  Asian
  BlackOrAfricanAmerican
  DeclinedToSpecify
  NativeHawaiianOrOtherPacificIslander
  White
End Enum
End Namespace
