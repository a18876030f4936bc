Namespace nsDB
    Public Interface iDatiGest
        ''' <summary>A column of a clsDati table: its name, .NET type, category and nullability.</summary>
        <Serializable> Class clsColInfo
            Public name As String
            Public type As Type
            Public typeCategory As enTypeCategory
            Public nullable As Boolean

            Public Sub New(ByVal col As DataColumn)
                name = col.ColumnName
                type = col.DataType
                ' nullable follows AllowDBNull, which for a DataTable filled from a query reflects
                ' the schema the reader reported, and otherwise is DataColumn's default of true.
                nullable = col.AllowDBNull
                ' The type code of the column's DataType picks the category: for example, Int32 or
                ' Decimal gives number, and Char gives text.
                Select Case Type.GetTypeCode(type)
                    Case TypeCode.String, TypeCode.Char
                        typeCategory = enTypeCategory.text
                    Case TypeCode.Boolean
                        typeCategory = enTypeCategory.boolean
                    Case TypeCode.DateTime
                        typeCategory = enTypeCategory.data
                    Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                         TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                        typeCategory = enTypeCategory.number
                    Case Else
                        ' Types with no specific code, such as Guid or TimeSpan, end up here. A
                        ' Byte() column becomes image, and any other such type is treated as text.
                        typeCategory = If(type Is GetType(Byte()), enTypeCategory.image, enTypeCategory.text)
                End Select
            End Sub
        End Class
    End Interface
End Namespace
