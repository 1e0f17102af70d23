' Registers a fixed set of ten field-mapping attributes with the supplied HL7ADO, each with a
' description and worked examples of its effect.
Namespace HL7
Partial Public Class clsHL7DataLoad

    ''' <summary>
    ''' Each call is checked in turn, so the first AddInterfaceAttributes that returns False stops
    ''' the load and returns False. Attributes added before that point are not removed here. True
    ''' means all ten calls succeeded.
    ''' </summary>
    Friend Shared Function LoadInterfaceAttributes(ByVal ado As HL7ADO) As Boolean
        ' After the description come three flags, a sample input, the parameter, the resulting
        ' output, a second input/output pair, then an integer; here "abcd" with 2 gives "ab".
        ' Doubled quotes put literal quote marks into the sample values. The final integers are
        ' distinct, 1 to 10, but not in call order.
        If ado.AddInterfaceAttributes("MaxLength", "Maximum number of characters. Truncate to this length if necessary.", True, True, False, """abcd""", "2", """ab""", "", "", 2) = False Then Return False
        If ado.AddInterfaceAttributes("HISFormat", "Date/time format for the HIS HL7 system", True, False, False, """20091028133125382""", "yyyyMMddHHmmssfff", """10/28/2009 13:31:25.382""", "", "", 6) = False Then Return False
        If ado.AddInterfaceAttributes("Default", "Insert this value into field if sending system does not send a value.", True, False, False, """abcd""", "MyText", """abcd""", "(None Sent)", """MyText""", 3) = False Then Return False
        If ado.AddInterfaceAttributes("Literal", "Insert this value into field in all cases, overwriting any value sent by the hosptial system.", True, False, False, """abcd""", "MyText", """MyText""", "(None Sent)", """MyText""", 4) = False Then Return False
        ' Trim is the only entry whose flags are False, False, True, and its parameter is TRUE
        ' rather than a length or text.
        If ado.AddInterfaceAttributes("Trim", "Trim spaces from beginning and end of field.", False, False, True, """ abcd """, "TRUE", """abcd""", " abcd ", """ abcd """, 1) = False Then Return False
        If ado.AddInterfaceAttributes("PadWithLeadingZeros", "Add zeros to start of field to expand to specified length.", True, True, False, """123""", "5", """00123""", """12345""", """12345""", 5) = False Then Return False
        ' Here the output slots hold sentences saying whether the map line applies, not
        ' transformed values.
        If ado.AddInterfaceAttributes("ValueType", "Used for OBX segments to specify the value type (OBX-2) for which this map line will apply.  Typically it is used to identify the AD value type to indicate that it is an address.", True, False, False, """OBX|1|AD|""", "AD", "This map line applies", """OBX|1|NM|""", "This map line is ignored", 7) = False Then Return False
        If ado.AddInterfaceAttributes("Prefix", "Prefix any value in this field with the specified text.", True, False, False, """123""", "ND", "ND123", "", "", 8) = False Then Return False
        If ado.AddInterfaceAttributes("Suffix", "Postfix (suffix) any value in this field with the specified text.", True, False, False, """123""", "ND", "123ND", "", "", 9) = False Then Return False
        ' Only the sample input and parameter are filled here; both output and the second pair are
        ' empty.
        If ado.AddInterfaceAttributes("IgnoreList", "Ignore the OBX line if the value in this field contains one of the specified values (Result Status Field Only).", True, False, False, """P""", "P", "", "", "", 10) = False Then Return False
        Return True
    End Function

End Class
End Namespace
