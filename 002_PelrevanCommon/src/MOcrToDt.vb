''' <summary>
''' Turns VAT invoice, customs declaration and customs tax payment document objects into rows of the
''' caller's DataTable, addressing columns by name. Each public method adds one header row and fills
''' the document-level fields on it. It then writes one line item per row: item 1 reuses the header
''' row and each later item appends a new row. Fields written after an item loop land only on the
''' header row, so one document spans consecutive rows with its header data on the first. The table
''' must already define every column named here, because no columns are added.
''' </summary>
Public Module MOcrToDt
    ''' <summary>
    ''' Appends the rows for one VAT invoice. Purchaser fields and the invoice date go on the first
    ''' row only. Invoice number, code, seller fields, remarks and 密码 are repeated on every item
    ''' row. Item columns come from dictionaries keyed by the 1-based item number. For example,
    ''' Commoditycount 3 adds three rows, and rows 2 and 3 carry no purchaser data or totals.
    ''' </summary>
    Public Sub AddVatinvoiceRowToDatatable(ByRef MyDatatable As DataTable, ByVal MyCVatInvoice As CVatInvoice)
        Dim newrow As DataRow
        Dim ONEROW As DataRow
        With MyDatatable
            ' Rows.Add with no values creates a row holding column defaults, appends it to the
            ' table and returns it, so every field below is set on a row already in the table.
            ONEROW = .Rows.Add
            With ONEROW
                .Item("发票路径") = MyCVatInvoice.Imagepath
                .Item("文件名称") = MyCVatInvoice.Imagename
                .Item("发票类型") = MyCVatInvoice.InvoiceType
                .Item("购买方名称") = MyCVatInvoice.PurchaserName
                .Item("购买方纳税人识别号") = MyCVatInvoice.PurchaserRegisterNum
                .Item("购买方地址、电话") = MyCVatInvoice.PurchaserAddress
                .Item("购买方开户行及账号") = MyCVatInvoice.PurchaserBank
                .Item("开票日期") = MyCVatInvoice.InvoiceDate
                ' The count is held in a Byte, so it must be 0 to 255 for this assignment to
                ' succeed. With 0 the loop is skipped, and the single row keeps its header and
                ' totals but gets no invoice number, code or seller data.
                Dim commoditytaxt As Byte
                commoditytaxt = MyCVatInvoice.Commoditycount
                For i As Byte = 1 To commoditytaxt
                    ' The first item shares the row created above, so a one-item invoice occupies
                    ' exactly one row. Case Is > 1 covers every later item because the loop starts
                    ' at 1.
                    Select Case i
                        Case 1
                            newrow = ONEROW
                        Case Is > 1
                            newrow = MyDatatable.Rows.Add
                    End Select
                    ' Inside this nested With the leading dot refers to the item row; after its
                    ' End With it refers to the header row again.
                    With newrow
                        .Item("发票号码") = MyCVatInvoice.InvoiceNum
                        .Item("发票代码") = MyCVatInvoice.InvoiceCode
                        ' An item field absent from its dictionary leaves that cell at its default
                        ' value, DBNull unless the column defines one, instead of failing.
                        If True = MyCVatInvoice.CommodityName.ContainsKey(i) Then
                            .Item("项目名称") = MyCVatInvoice.CommodityName(i)
                        End If
                        If True = MyCVatInvoice.CommodityType.ContainsKey(i) Then
                            .Item("规格型号") = MyCVatInvoice.CommodityType(i)
                        End If
                        If True = MyCVatInvoice.CommodityUnit.ContainsKey(i) Then
                            .Item("单位") = MyCVatInvoice.CommodityUnit(i)
                        End If
                        If True = MyCVatInvoice.CommodityNum.ContainsKey(i) Then
                            .Item("数量") = MyCVatInvoice.CommodityNum(i)
                        End If
                        If True = MyCVatInvoice.CommodityPrice.ContainsKey(i) Then
                            .Item("单价") = MyCVatInvoice.CommodityPrice(i)
                        End If

                        If True = MyCVatInvoice.CommodityAmount.ContainsKey(i) Then
                            .Item("金额") = MyCVatInvoice.CommodityAmount(i)
                        End If
                        If True = MyCVatInvoice.CommodityTaxRate.ContainsKey(i) Then
                            .Item("税率") = MyCVatInvoice.CommodityTaxRate(i)
                        End If
                        If True = MyCVatInvoice.CommodityTax.ContainsKey(i) Then
                            .Item("税额") = MyCVatInvoice.CommodityTax(i)
                        End If
                        ' Unlike the purchaser fields, these seller, remark and 密码 values are
                        ' copied onto every item row.
                        .Item("销售方名称") = MyCVatInvoice.SellerName
                        .Item("销售方纳税人识别号") = MyCVatInvoice.SellerRegisterNum
                        .Item("销售方地址、电话") = MyCVatInvoice.SellerAddress
                        .Item("销售方开户行及账号") = MyCVatInvoice.SellerBank
                        .Item("备注") = MyCVatInvoice.Remarks
                        .Item("密码") = MyCVatInvoice.Password
                    End With
                Next

                ' These lines sit outside the inner With, so the totals go to the header row even
                ' though they run after the loop.
                .Item("价税合计") = MyCVatInvoice.TotalAmount
                .Item("税金") = MyCVatInvoice.TotalTax
                .Item("合计金额") = MyCVatInvoice.AmountInFiguers
            End With
        End With
    End Sub
    ''' <summary>
    ''' Appends the rows for one customs declaration. Declaration fields go on the first row. Each
    ''' commodity in commodity_list then fills one row through a reflection map from commodity
    ''' property names to column names. The remaining declaration flags are written to the first row
    ''' after the loop.
    ''' </summary>
    Public Sub AddCustomsRowToDatatable(ByRef MyDatatable As DataTable, ByVal MyChinaCustoms As CChinaCustoms)
        Dim newrow As DataRow
        Dim ONEROW As DataRow
        ' Keys are property names read from each commodity by reflection, and values are the
        ' target column names. Every key must name a property of the commodity's runtime type,
        ' because GetProperty returns Nothing for an unknown name and the GetValue call on it then
        ' throws.
        Dim ONEdesplaycolement As New Generic.Dictionary(Of String, String)
        With ONEdesplaycolement
            .Add("运费", "freight")
            .Add("field2", "column2")
            .Add("field3", "column3")
            .Add("field4", "column4")
            .Add("field5", "column5")
            .Add("field6", "column6")
            .Add("field7", "column7")
            .Add("field8", "column8")
            .Add("field9", "column9")
        End With
        With MyDatatable
            ONEROW = .Rows.Add
            With ONEROW
                .Item("发票路径") = MyChinaCustoms.Mypath
                .Item("文件名称") = MyChinaCustoms.MyFileName
                .Item("id_chinese_key") = MyChinaCustoms.id_chinese_key
                .Item("custom_no") = MyChinaCustoms.custom_no
                .Item("domestic_person") = MyChinaCustoms.domestic_person
                .Item("level") = MyChinaCustoms.level
                .Item("trade_date") = MyChinaCustoms.trade_date
                .Item("declare_date") = MyChinaCustoms.declare_date
                .Item("record_no") = MyChinaCustoms.record_no
                .Item("overseas_person") = MyChinaCustoms.overseas_person
                .Item("transport_mode") = MyChinaCustoms.transport_mode
                .Item("transport_no") = MyChinaCustoms.transport_no
                .Item("bill_no") = MyChinaCustoms.bill_no
                .Item("storage_addr") = MyChinaCustoms.storage_addr
                .Item("consum_unit") = MyChinaCustoms.consum_unit
                .Item("supervision_mode") = MyChinaCustoms.supervision_mode
                .Item("tax_kind") = MyChinaCustoms.tax_kind
                .Item("license_key") = MyChinaCustoms.license_key
                .Item("shipment_port") = MyChinaCustoms.shipment_port
                .Item("contract_no") = MyChinaCustoms.contract_no
                .Item("trading_nation") = MyChinaCustoms.trading_nation
                .Item("shipment_nation") = MyChinaCustoms.shipment_nation
                .Item("stopover_port") = MyChinaCustoms.stopover_port
                .Item("trade_port") = MyChinaCustoms.trade_port
                .Item("package_kind") = MyChinaCustoms.package_kind
                .Item("package_num") = MyChinaCustoms.package_num
                .Item("rough_weight") = MyChinaCustoms.rough_weight
                .Item("suttle_weight") = MyChinaCustoms.suttle_weight
                .Item("trans_mode") = MyChinaCustoms.trans_mode
                .Item("contract_date") = MyChinaCustoms.freight
                .Item("bill_date") = MyChinaCustoms.premium
                .Item("currency") = MyChinaCustoms.incidentals
                .Item("their_biz_no") = MyChinaCustoms.attached_doc
                .Item("our_biz_no") = MyChinaCustoms.stamp_memo
                ' Without a commodity list, the declaration is a single row.
                If True = (MyChinaCustoms.commodity_list IsNot Nothing) Then
                    Dim commoditypa As Generic.Dictionary(Of String, commodity)
                    commoditypa = MyChinaCustoms.commodity_list
                    ' As with the VAT count, the commodity count must fit in a Byte, 0 to 255.
                    Dim commoditytaxt As Byte = commoditypa.Count
                    For i As Byte = 1 To commoditytaxt
                        Select Case i
                            Case 1
                                newrow = ONEROW
                            Case Is > 1
                                newrow = MyDatatable.Rows.Add
                        End Select
                        With newrow
                            Dim ONEcommodity As commodity
                            ' Commodities are looked up by their 1-based position as a string key
                            ' ("1", "2", …). The dictionary must therefore hold exactly those
                            ' keys: with keys "1" and "3", a KeyNotFoundException is raised when i
                            ' reaches 2.
                            ONEcommodity = commoditypa(CStr(i))
                            For Each onecolumn As Generic.KeyValuePair(Of String, String) In ONEdesplaycolement
                                ' Copies each mapped property value into its column on the current
                                ' row. The dictionary's enumeration order does not matter, because
                                ' every entry targets a different column.
                                .Item(onecolumn.Value) = ONEcommodity.GetType.GetProperty(onecolumn.Key).GetValue(ONEcommodity)
                            Next
                        End With
                    Next
                End If
                ' As after the VAT loop, these flags go to the header row, not the last commodity
                ' row.
                .Item("special_relation") = MyChinaCustoms.special_relation
                .Item("tariff_effect") = MyChinaCustoms.tariff_effect
                .Item("pay_concession") = MyChinaCustoms.pay_concession
                .Item("self_reportandpay") = MyChinaCustoms.self_reportandpay
                .Item("declare_unit") = MyChinaCustoms.declare_unit
            End With
        End With
    End Sub
    ''' <summary>
    ''' Appends the rows for one customs tax payment form using the same header-row-then-item-rows
    ''' pattern. Its items are mapped by reflection into freight, column10 to column12, and the
    ''' 项目名称, 数量, 单位 and 税率 columns also used for VAT invoice items.
    ''' </summary>
    Public Sub AddhaiguanshuidantoDatatable(ByRef MyDatatable As DataTable, ByVal MyCTariffandV As CTariffandV)
        Dim ONEROW As DataRow
        Dim newrow As DataRow
        ' Maps Taxcommodity property names to column names. Every key must name a property of the
        ' item's runtime type, or GetValue fails on the Nothing that GetProperty returns.
        Dim ONEdesplaycolement As New Generic.Dictionary(Of String, String)
        With ONEdesplaycolement
            .Add("taxfield1", "freight")
            .Add("taxfield2", "column10")
            .Add("taxfield3", "项目名称")
            .Add("taxfield4", "数量")
            .Add("taxfield5", "单位")
            .Add("taxfield6", "column11")
            .Add("taxfield7", "税率")
            .Add("taxfield8", "column12")
        End With
        With MyDatatable
            ONEROW = .Rows.Add
            With ONEROW
                .Item("发票路径") = MyCTariffandV.Mypath
                .Item("文件名称") = MyCTariffandV.Filename
                .Item("haiguanmingcheng") = MyCTariffandV.haiguanmingcheng
                .Item("shuikuanleixing") = MyCTariffandV.shuikuanleixing
                .Item("tianfariqi") = MyCTariffandV.tianfariqi
                .Item("jiaokuandanweimingcheng") = MyCTariffandV.jiaokuandanweimingcheng
                .Item("jiaokuandanweizhanghao") = MyCTariffandV.jiaokuandanweizhanghao
                .Item("kaihuyinhang") = MyCTariffandV.kaihuyinhang
                .Item("danjubianhao") = MyCTariffandV.danjubianhao
                .Item("shuikuanhejijine") = MyCTariffandV.shuikuanhejijine
                .Item("shuikuanhejijinedanxie") = MyCTariffandV.shuikuanhejijinedaxie
                .Item("shengqingdanweibianhao") = MyCTariffandV.shengqingdanweibianhao
                .Item("baoguandanbianhao") = MyCTariffandV.baoguandanbianhao
                .Item("hetongpiwenhao") = MyCTariffandV.hetongpiwenhao
                .Item("yunshugongjuhao") = MyCTariffandV.yunshugongjuhao
                .Item("jiaokuanqixian") = MyCTariffandV.jiaokuanqixian
                .Item("tizhuanghuodanhao") = MyCTariffandV.tizhuanghuodanhao
                ' bizhong must be an object array with at least two elements. Element 0 goes to
                ' shenpiheshuibianhao and element 1 to bizhong. A shorter array raises
                ' IndexOutOfRangeException, a non-array value raises InvalidCastException, and
                ' Nothing fails on the index.
                .Item("shenpiheshuibianhao") = CType(MyCTariffandV.bizhong, Object())(0)
                .Item("bizhong") = CType(MyCTariffandV.bizhong, Object())(1)
                Dim dbianhao As Byte
                ' Without an item list the form stays a single row. No fields are written after
                ' this loop, so the header row holds everything.
                If MyCTariffandV.commoditylists IsNot Nothing Then
                    Dim commoditypa As Generic.Dictionary(Of String, Taxcommodity)
                    commoditypa = MyCTariffandV.commoditylists
                    Dim commoditytaxt As Byte = commoditypa.Count
                    For dbianhao = 1 To commoditytaxt
                        Select Case dbianhao
                            Case 1
                                newrow = ONEROW
                            Case Is > 1
                                newrow = MyDatatable.Rows.Add
                        End Select
                        With newrow
                            Dim onecommodity As Taxcommodity
                            ' Items are keyed by position as the strings "1" to Count, as in the
                            ' customs declaration, and each mapped property is then copied into
                            ' its column on the current row.
                            onecommodity = commoditypa(CStr(dbianhao))
                            For Each onecolumn As Generic.KeyValuePair(Of String, String) In ONEdesplaycolement
                                .Item(onecolumn.Value) = onecommodity.GetType.GetProperty(onecolumn.Key).GetValue(onecommodity)
                            Next
                        End With
                    Next
                End If
            End With
        End With
    End Sub
End Module
