Imports System.Configuration

Namespace My

    ''' <summary>
    ''' Mono's settings file provider writes an empty value for every setting that still holds or
    ''' once held its default, so that the next start reads "" instead (traypad_start then fails to
    ''' convert). This hands it the value's own text for those settings.
    ''' </summary>
    Friend Class MySettingsProvider
        Inherits LocalFileSettingsProvider

        Public Overrides Sub SetPropertyValues(ByVal context As SettingsContext, ByVal values As SettingsPropertyValueCollection)
            For Each value As SettingsPropertyValue In values
                If value.Property.SerializeAs = SettingsSerializeAs.String AndAlso String.IsNullOrEmpty(TryCast(value.SerializedValue, String)) Then
                    Dim text As String = ComponentModel.TypeDescriptor.GetConverter(value.Property.PropertyType).ConvertToInvariantString(value.PropertyValue)
                    value.SerializedValue = If(String.IsNullOrEmpty(text), value.Property.DefaultValue, text)
                End If
            Next
            MyBase.SetPropertyValues(context, values)
        End Sub

    End Class

    <SettingsProvider(GetType(MySettingsProvider))> _
    Partial Friend NotInheritable Class MySettings
    End Class

End Namespace
