Namespace Serialization
Public Class ExtendedSerializationContext
    Inherits BaseSerializationContext
    ''' <summary>
    ''' Values combine as bits: AllWithoutSecurity is Extra or Skeleton (1 or 2 = 3), and
    ''' AllIncludeSecurity adds Security (3 or 4 = 7).
    ''' </summary>
    Public Enum SectionEnum
        AllIncludeSecurity = 7
        AllWithoutSecurity = 3
        Extra = 1 ' specific bit
        Skeleton = 2
        Security = 4
    End Enum
    Public Section As SectionEnum = SectionEnum.AllWithoutSecurity

End Class
End Namespace
