Namespace NNM
''' <summary>
''' Used for CMI Case for the 'EthnicityMUCode' column of the Case_CMI table, this holds Meaningful Use data for Ethnicity.
''' </summary>
''' <remarks></remarks>
Public Enum EthnicityMUCodeEnum
    ''' <summary>
    ''' Numeric values run 0 to 2 by declaration order; the trailing letters are not the enum
    ''' values.
    ''' </summary>
    DeclinedToSpecify       'MU2EthnicityCode = "U"
    HispanicOrLatino        'MU2EthnicityCode = "H"
    NotHispanicOrLatino     'MU2EthnicityCode = "N"
End Enum
End Namespace
