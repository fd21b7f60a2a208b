' Registers an AutoMapper map from Anagrafe to AnagrafeResidenti that copies matching members but
' leaves the target's EntityFromDatabase unmapped.
Namespace Model.Base.AnagrafeResidenti.Mappings

    Public Class AnagrafeToAnagrafeResidentiMappingProfile
        Inherits AutoMapper.Profile

        Protected Overrides Sub Configure()

            AutoMapper.Mapper.CreateMap(Of Anagrafe, AnagrafeResidenti) _
                 .ForMember(Function(s As AnagrafeResidenti) s.EntityFromDatabase, Sub(t) t.Ignore())

        End Sub

    End Class

End Namespace
