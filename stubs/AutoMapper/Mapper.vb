' Stand-in for the AutoMapper library's old static API (Mapper.CreateMap/Initialize/Map, Profile.Configure),
' which the served AutoMapper versions that still have it (3.x, 4.x) carry with reported security flaws
' and the later ones dropped. It copies properties by name.
Imports System.Linq.Expressions
Imports System.Reflection

Namespace AutoMapper

    ''' <summary>Options of one destination member in a type map.</summary>
    Public Interface IMemberConfigurationExpression
        ''' <summary>Leaves the destination member as the new object has it.</summary>
        Sub Ignore()
    End Interface

    ''' <summary>A map from TSource to TDestination: the destination members it leaves alone.</summary>
    Public Interface IMappingExpression(Of TSource, TDestination)
        Function ForMember(destinationMember As Expression(Of Func(Of TDestination, Object)),
                           memberOptions As Action(Of IMemberConfigurationExpression)) As IMappingExpression(Of TSource, TDestination)
    End Interface

    ''' <summary>What Mapper.Initialize hands to its action.</summary>
    Public Interface IConfiguration
        Sub AddProfile(Of TProfile As {Profile, New})()
        Sub AddProfile(profile As Profile)
    End Interface

    ''' <summary>A group of maps; Configure creates them through Mapper.CreateMap.</summary>
    Public MustInherit Class Profile
        Protected Overridable Sub Configure()
        End Sub

        Friend Sub RunConfigure()
            Configure()
        End Sub
    End Class

    Public NotInheritable Class Mapper

        Private Shared ReadOnly Maps As New Dictionary(Of Tuple(Of Type, Type), TypeMap)
        Private Shared ReadOnly Gate As New Object

        Private Sub New()
        End Sub

        ''' <summary>Drops every map, then lets the action add profiles (each one's Configure runs at once).</summary>
        Public Shared Sub Initialize(action As Action(Of IConfiguration))
            SyncLock Gate
                Maps.Clear()
            End SyncLock
            action(New Configuration())
        End Sub

        Public Shared Function CreateMap(Of TSource, TDestination)() As IMappingExpression(Of TSource, TDestination)
            Dim map As New TypeMap()
            SyncLock Gate
                Maps(Tuple.Create(GetType(TSource), GetType(TDestination))) = map
            End SyncLock
            Return New MappingExpression(Of TSource, TDestination)(map)
        End Function

        ''' <summary>
        ''' A new TDestination with every public readable property of source copied into the writable
        ''' destination property of the same name and an assignable type, except the ignored ones.
        ''' </summary>
        Public Shared Function Map(Of TSource, TDestination)(source As TSource) As TDestination
            Dim typeMap As TypeMap = Nothing
            SyncLock Gate
                If Not Maps.TryGetValue(Tuple.Create(GetType(TSource), GetType(TDestination)), typeMap) Then
                    Throw New InvalidOperationException("Missing type map configuration or unsupported mapping: " &
                                                        GetType(TSource).FullName & " -> " & GetType(TDestination).FullName)
                End If
            End SyncLock
            If source Is Nothing Then Return Nothing
            Dim destination As TDestination = Activator.CreateInstance(Of TDestination)()
            For Each target As PropertyInfo In GetType(TDestination).GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                If Not target.CanWrite OrElse target.GetIndexParameters().Length > 0 OrElse typeMap.Ignored.Contains(target.Name) Then Continue For
                Dim origin As PropertyInfo = source.GetType().GetProperty(target.Name, BindingFlags.Public Or BindingFlags.Instance)
                If origin Is Nothing OrElse Not origin.CanRead OrElse origin.GetIndexParameters().Length > 0 Then Continue For
                If Not target.PropertyType.IsAssignableFrom(origin.PropertyType) Then Continue For
                target.SetValue(destination, origin.GetValue(source, Nothing), Nothing)
            Next
            Return destination
        End Function

        Private Class TypeMap
            Public ReadOnly Ignored As New HashSet(Of String)
        End Class

        Private Class Configuration
            Implements IConfiguration

            Public Sub AddProfile(Of TProfile As {Profile, New})() Implements IConfiguration.AddProfile
                AddProfile(New TProfile())
            End Sub

            Public Sub AddProfile(profile As Profile) Implements IConfiguration.AddProfile
                profile.RunConfigure()
            End Sub
        End Class

        Private Class MappingExpression(Of TSource, TDestination)
            Implements IMappingExpression(Of TSource, TDestination)

            Private ReadOnly _map As TypeMap

            Public Sub New(map As TypeMap)
                _map = map
            End Sub

            Public Function ForMember(destinationMember As Expression(Of Func(Of TDestination, Object)),
                                      memberOptions As Action(Of IMemberConfigurationExpression)) As IMappingExpression(Of TSource, TDestination) Implements IMappingExpression(Of TSource, TDestination).ForMember
                Dim body As Expression = destinationMember.Body
                If body.NodeType = ExpressionType.Convert OrElse body.NodeType = ExpressionType.ConvertChecked Then body = CType(body, UnaryExpression).Operand
                Dim member = TryCast(body, MemberExpression)
                If member Is Nothing Then Throw New ArgumentException("Expression must name a member of the destination type", NameOf(destinationMember))
                memberOptions(New MemberOptions(_map, member.Member.Name))
                Return Me
            End Function
        End Class

        Private Class MemberOptions
            Implements IMemberConfigurationExpression

            Private ReadOnly _map As TypeMap
            Private ReadOnly _name As String

            Public Sub New(map As TypeMap, name As String)
                _map = map
                _name = name
            End Sub

            Public Sub Ignore() Implements IMemberConfigurationExpression.Ignore
                _map.Ignored.Add(_name)
            End Sub
        End Class
    End Class

End Namespace
