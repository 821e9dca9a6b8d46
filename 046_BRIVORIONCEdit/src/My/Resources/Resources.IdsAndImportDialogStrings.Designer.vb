Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property IDS_244() As String
            Get
                Return ResourceManager.GetString("IDS_244", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_245() As String
            Get
                Return ResourceManager.GetString("IDS_245", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_246() As String
            Get
                Return ResourceManager.GetString("IDS_246", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_247() As String
            Get
                Return ResourceManager.GetString("IDS_247", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_248() As String
            Get
                Return ResourceManager.GetString("IDS_248", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_25() As String
            Get
                Return ResourceManager.GetString("IDS_25", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_253() As String
            Get
                Return ResourceManager.GetString("IDS_253", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_256() As String
            Get
                Return ResourceManager.GetString("IDS_256", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_257() As String
            Get
                Return ResourceManager.GetString("IDS_257", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_258() As String
            Get
                Return ResourceManager.GetString("IDS_258", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_259() As String
            Get
                Return ResourceManager.GetString("IDS_259", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_26() As String
            Get
                Return ResourceManager.GetString("IDS_26", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_260() As String
            Get
                Return ResourceManager.GetString("IDS_260", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_261() As String
            Get
                Return ResourceManager.GetString("IDS_261", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_262() As String
            Get
                Return ResourceManager.GetString("IDS_262", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_263() As String
            Get
                Return ResourceManager.GetString("IDS_263", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_264() As String
            Get
                Return ResourceManager.GetString("IDS_264", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_265() As String
            Get
                Return ResourceManager.GetString("IDS_265", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_266() As String
            Get
                Return ResourceManager.GetString("IDS_266", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_267() As String
            Get
                Return ResourceManager.GetString("IDS_267", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_268() As String
            Get
                Return ResourceManager.GetString("IDS_268", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_269() As String
            Get
                Return ResourceManager.GetString("IDS_269", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_27() As String
            Get
                Return ResourceManager.GetString("IDS_27", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_270() As String
            Get
                Return ResourceManager.GetString("IDS_270", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_271() As String
            Get
                Return ResourceManager.GetString("IDS_271", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_272() As String
            Get
                Return ResourceManager.GetString("IDS_272", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_273() As String
            Get
                Return ResourceManager.GetString("IDS_273", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_274() As String
            Get
                Return ResourceManager.GetString("IDS_274", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_275() As String
            Get
                Return ResourceManager.GetString("IDS_275", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_276() As String
            Get
                Return ResourceManager.GetString("IDS_276", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_277() As String
            Get
                Return ResourceManager.GetString("IDS_277", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_278() As String
            Get
                Return ResourceManager.GetString("IDS_278", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_279() As String
            Get
                Return ResourceManager.GetString("IDS_279", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_28() As String
            Get
                Return ResourceManager.GetString("IDS_28", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_280() As String
            Get
                Return ResourceManager.GetString("IDS_280", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_281() As String
            Get
                Return ResourceManager.GetString("IDS_281", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_282() As String
            Get
                Return ResourceManager.GetString("IDS_282", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_283() As String
            Get
                Return ResourceManager.GetString("IDS_283", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_284() As String
            Get
                Return ResourceManager.GetString("IDS_284", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_285() As String
            Get
                Return ResourceManager.GetString("IDS_285", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_286() As String
            Get
                Return ResourceManager.GetString("IDS_286", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_287() As String
            Get
                Return ResourceManager.GetString("IDS_287", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_288() As String
            Get
                Return ResourceManager.GetString("IDS_288", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_289() As String
            Get
                Return ResourceManager.GetString("IDS_289", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_29() As String
            Get
                Return ResourceManager.GetString("IDS_29", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_290() As String
            Get
                Return ResourceManager.GetString("IDS_290", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_291() As String
            Get
                Return ResourceManager.GetString("IDS_291", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_292() As String
            Get
                Return ResourceManager.GetString("IDS_292", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_293() As String
            Get
                Return ResourceManager.GetString("IDS_293", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_294() As String
            Get
                Return ResourceManager.GetString("IDS_294", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_295() As String
            Get
                Return ResourceManager.GetString("IDS_295", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_296() As String
            Get
                Return ResourceManager.GetString("IDS_296", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_297() As String
            Get
                Return ResourceManager.GetString("IDS_297", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_298() As String
            Get
                Return ResourceManager.GetString("IDS_298", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_299() As String
            Get
                Return ResourceManager.GetString("IDS_299", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_3() As String
            Get
                Return ResourceManager.GetString("IDS_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_30() As String
            Get
                Return ResourceManager.GetString("IDS_30", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_300() As String
            Get
                Return ResourceManager.GetString("IDS_300", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_301() As String
            Get
                Return ResourceManager.GetString("IDS_301", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_302() As String
            Get
                Return ResourceManager.GetString("IDS_302", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_303() As String
            Get
                Return ResourceManager.GetString("IDS_303", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_304() As String
            Get
                Return ResourceManager.GetString("IDS_304", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_305() As String
            Get
                Return ResourceManager.GetString("IDS_305", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_306() As String
            Get
                Return ResourceManager.GetString("IDS_306", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_307() As String
            Get
                Return ResourceManager.GetString("IDS_307", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_308() As String
            Get
                Return ResourceManager.GetString("IDS_308", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_309() As String
            Get
                Return ResourceManager.GetString("IDS_309", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_31() As String
            Get
                Return ResourceManager.GetString("IDS_31", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_310() As String
            Get
                Return ResourceManager.GetString("IDS_310", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_311() As String
            Get
                Return ResourceManager.GetString("IDS_311", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_312() As String
            Get
                Return ResourceManager.GetString("IDS_312", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_313() As String
            Get
                Return ResourceManager.GetString("IDS_313", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_314() As String
            Get
                Return ResourceManager.GetString("IDS_314", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_315() As String
            Get
                Return ResourceManager.GetString("IDS_315", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_316() As String
            Get
                Return ResourceManager.GetString("IDS_316", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_317() As String
            Get
                Return ResourceManager.GetString("IDS_317", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_318() As String
            Get
                Return ResourceManager.GetString("IDS_318", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_319() As String
            Get
                Return ResourceManager.GetString("IDS_319", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_32() As String
            Get
                Return ResourceManager.GetString("IDS_32", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_320() As String
            Get
                Return ResourceManager.GetString("IDS_320", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_321() As String
            Get
                Return ResourceManager.GetString("IDS_321", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_322() As String
            Get
                Return ResourceManager.GetString("IDS_322", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_323() As String
            Get
                Return ResourceManager.GetString("IDS_323", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_324() As String
            Get
                Return ResourceManager.GetString("IDS_324", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_325() As String
            Get
                Return ResourceManager.GetString("IDS_325", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_326() As String
            Get
                Return ResourceManager.GetString("IDS_326", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_327() As String
            Get
                Return ResourceManager.GetString("IDS_327", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_328() As String
            Get
                Return ResourceManager.GetString("IDS_328", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_329() As String
            Get
                Return ResourceManager.GetString("IDS_329", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_33() As String
            Get
                Return ResourceManager.GetString("IDS_33", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_330() As String
            Get
                Return ResourceManager.GetString("IDS_330", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_331() As String
            Get
                Return ResourceManager.GetString("IDS_331", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_332() As String
            Get
                Return ResourceManager.GetString("IDS_332", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_333() As String
            Get
                Return ResourceManager.GetString("IDS_333", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_334() As String
            Get
                Return ResourceManager.GetString("IDS_334", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_335() As String
            Get
                Return ResourceManager.GetString("IDS_335", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_336() As String
            Get
                Return ResourceManager.GetString("IDS_336", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_337() As String
            Get
                Return ResourceManager.GetString("IDS_337", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_338() As String
            Get
                Return ResourceManager.GetString("IDS_338", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_339() As String
            Get
                Return ResourceManager.GetString("IDS_339", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_34() As String
            Get
                Return ResourceManager.GetString("IDS_34", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_340() As String
            Get
                Return ResourceManager.GetString("IDS_340", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_341() As String
            Get
                Return ResourceManager.GetString("IDS_341", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_342() As String
            Get
                Return ResourceManager.GetString("IDS_342", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_343() As String
            Get
                Return ResourceManager.GetString("IDS_343", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_344() As String
            Get
                Return ResourceManager.GetString("IDS_344", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_345() As String
            Get
                Return ResourceManager.GetString("IDS_345", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_346() As String
            Get
                Return ResourceManager.GetString("IDS_346", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_347() As String
            Get
                Return ResourceManager.GetString("IDS_347", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_348() As String
            Get
                Return ResourceManager.GetString("IDS_348", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_349() As String
            Get
                Return ResourceManager.GetString("IDS_349", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_35() As String
            Get
                Return ResourceManager.GetString("IDS_35", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_350() As String
            Get
                Return ResourceManager.GetString("IDS_350", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_351() As String
            Get
                Return ResourceManager.GetString("IDS_351", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_352() As String
            Get
                Return ResourceManager.GetString("IDS_352", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_353() As String
            Get
                Return ResourceManager.GetString("IDS_353", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_354() As String
            Get
                Return ResourceManager.GetString("IDS_354", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_355() As String
            Get
                Return ResourceManager.GetString("IDS_355", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_356() As String
            Get
                Return ResourceManager.GetString("IDS_356", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_357() As String
            Get
                Return ResourceManager.GetString("IDS_357", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_358() As String
            Get
                Return ResourceManager.GetString("IDS_358", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_359() As String
            Get
                Return ResourceManager.GetString("IDS_359", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_36() As String
            Get
                Return ResourceManager.GetString("IDS_36", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_360() As String
            Get
                Return ResourceManager.GetString("IDS_360", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_361() As String
            Get
                Return ResourceManager.GetString("IDS_361", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_362() As String
            Get
                Return ResourceManager.GetString("IDS_362", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_363() As String
            Get
                Return ResourceManager.GetString("IDS_363", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_364() As String
            Get
                Return ResourceManager.GetString("IDS_364", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_365() As String
            Get
                Return ResourceManager.GetString("IDS_365", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_366() As String
            Get
                Return ResourceManager.GetString("IDS_366", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_367() As String
            Get
                Return ResourceManager.GetString("IDS_367", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_368() As String
            Get
                Return ResourceManager.GetString("IDS_368", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_369() As String
            Get
                Return ResourceManager.GetString("IDS_369", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_37() As String
            Get
                Return ResourceManager.GetString("IDS_37", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_370() As String
            Get
                Return ResourceManager.GetString("IDS_370", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_371() As String
            Get
                Return ResourceManager.GetString("IDS_371", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_372() As String
            Get
                Return ResourceManager.GetString("IDS_372", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_373() As String
            Get
                Return ResourceManager.GetString("IDS_373", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_374() As String
            Get
                Return ResourceManager.GetString("IDS_374", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_375() As String
            Get
                Return ResourceManager.GetString("IDS_375", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_38() As String
            Get
                Return ResourceManager.GetString("IDS_38", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_39() As String
            Get
                Return ResourceManager.GetString("IDS_39", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_4() As String
            Get
                Return ResourceManager.GetString("IDS_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_40() As String
            Get
                Return ResourceManager.GetString("IDS_40", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_41() As String
            Get
                Return ResourceManager.GetString("IDS_41", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_42() As String
            Get
                Return ResourceManager.GetString("IDS_42", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_43() As String
            Get
                Return ResourceManager.GetString("IDS_43", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_44() As String
            Get
                Return ResourceManager.GetString("IDS_44", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_45() As String
            Get
                Return ResourceManager.GetString("IDS_45", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_46() As String
            Get
                Return ResourceManager.GetString("IDS_46", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_47() As String
            Get
                Return ResourceManager.GetString("IDS_47", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_48() As String
            Get
                Return ResourceManager.GetString("IDS_48", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_49() As String
            Get
                Return ResourceManager.GetString("IDS_49", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_5() As String
            Get
                Return ResourceManager.GetString("IDS_5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_50() As String
            Get
                Return ResourceManager.GetString("IDS_50", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_51() As String
            Get
                Return ResourceManager.GetString("IDS_51", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_52() As String
            Get
                Return ResourceManager.GetString("IDS_52", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_53() As String
            Get
                Return ResourceManager.GetString("IDS_53", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_54() As String
            Get
                Return ResourceManager.GetString("IDS_54", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_56() As String
            Get
                Return ResourceManager.GetString("IDS_56", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_57() As String
            Get
                Return ResourceManager.GetString("IDS_57", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_58() As String
            Get
                Return ResourceManager.GetString("IDS_58", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_59() As String
            Get
                Return ResourceManager.GetString("IDS_59", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_6() As String
            Get
                Return ResourceManager.GetString("IDS_6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_60() As String
            Get
                Return ResourceManager.GetString("IDS_60", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_61() As String
            Get
                Return ResourceManager.GetString("IDS_61", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_62() As String
            Get
                Return ResourceManager.GetString("IDS_62", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_63() As String
            Get
                Return ResourceManager.GetString("IDS_63", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_64() As String
            Get
                Return ResourceManager.GetString("IDS_64", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_65() As String
            Get
                Return ResourceManager.GetString("IDS_65", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_66() As String
            Get
                Return ResourceManager.GetString("IDS_66", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_67() As String
            Get
                Return ResourceManager.GetString("IDS_67", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_68() As String
            Get
                Return ResourceManager.GetString("IDS_68", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_69() As String
            Get
                Return ResourceManager.GetString("IDS_69", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_7() As String
            Get
                Return ResourceManager.GetString("IDS_7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_70() As String
            Get
                Return ResourceManager.GetString("IDS_70", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_71() As String
            Get
                Return ResourceManager.GetString("IDS_71", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_72() As String
            Get
                Return ResourceManager.GetString("IDS_72", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_73() As String
            Get
                Return ResourceManager.GetString("IDS_73", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_74() As String
            Get
                Return ResourceManager.GetString("IDS_74", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_75() As String
            Get
                Return ResourceManager.GetString("IDS_75", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_76() As String
            Get
                Return ResourceManager.GetString("IDS_76", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_77() As String
            Get
                Return ResourceManager.GetString("IDS_77", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_78() As String
            Get
                Return ResourceManager.GetString("IDS_78", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_79() As String
            Get
                Return ResourceManager.GetString("IDS_79", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_8() As String
            Get
                Return ResourceManager.GetString("IDS_8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_80() As String
            Get
                Return ResourceManager.GetString("IDS_80", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_81() As String
            Get
                Return ResourceManager.GetString("IDS_81", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_82() As String
            Get
                Return ResourceManager.GetString("IDS_82", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_83() As String
            Get
                Return ResourceManager.GetString("IDS_83", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_84() As String
            Get
                Return ResourceManager.GetString("IDS_84", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_85() As String
            Get
                Return ResourceManager.GetString("IDS_85", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_86() As String
            Get
                Return ResourceManager.GetString("IDS_86", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_87() As String
            Get
                Return ResourceManager.GetString("IDS_87", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_88() As String
            Get
                Return ResourceManager.GetString("IDS_88", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_89() As String
            Get
                Return ResourceManager.GetString("IDS_89", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_9() As String
            Get
                Return ResourceManager.GetString("IDS_9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_90() As String
            Get
                Return ResourceManager.GetString("IDS_90", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_91() As String
            Get
                Return ResourceManager.GetString("IDS_91", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_92() As String
            Get
                Return ResourceManager.GetString("IDS_92", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_93() As String
            Get
                Return ResourceManager.GetString("IDS_93", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_94() As String
            Get
                Return ResourceManager.GetString("IDS_94", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_95() As String
            Get
                Return ResourceManager.GetString("IDS_95", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_96() As String
            Get
                Return ResourceManager.GetString("IDS_96", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_97() As String
            Get
                Return ResourceManager.GetString("IDS_97", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_98() As String
            Get
                Return ResourceManager.GetString("IDS_98", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_99() As String
            Get
                Return ResourceManager.GetString("IDS_99", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImageEditor_LoadFileFilter() As String
            Get
                Return ResourceManager.GetString("ImageEditor_LoadFileFilter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImageEditor_LoadFileTitle() As String
            Get
                Return ResourceManager.GetString("ImageEditor_LoadFileTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImageEditor_LoadImageError() As String
            Get
                Return ResourceManager.GetString("ImageEditor_LoadImageError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImageEditor_SaveFileFilter() As String
            Get
                Return ResourceManager.GetString("ImageEditor_SaveFileFilter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImageEditor_SaveFileTitle() As String
            Get
                Return ResourceManager.GetString("ImageEditor_SaveFileTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImageEditor_SaveImageError() As String
            Get
                Return ResourceManager.GetString("ImageEditor_SaveImageError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImgSelectionCtrlImageListLargeNotSet() As String
            Get
                Return ResourceManager.GetString("ImgSelectionCtrlImageListLargeNotSet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImgSelectionCtrlImageListSmallNotSet() As String
            Get
                Return ResourceManager.GetString("ImgSelectionCtrlImageListSmallNotSet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImgSelectionCtrlRemoveImage() As String
            Get
                Return ResourceManager.GetString("ImgSelectionCtrlRemoveImage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImgSelectionCtrlSelFromFile() As String
            Get
                Return ResourceManager.GetString("ImgSelectionCtrlSelFromFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImgSelectionCtrlSelFromImgList() As String
            Get
                Return ResourceManager.GetString("ImgSelectionCtrlSelFromImgList", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportDlgAddImagesToImageList() As String
            Get
                Return ResourceManager.GetString("ImportDlgAddImagesToImageList", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportDlgAddToLargeImageList() As String
            Get
                Return ResourceManager.GetString("ImportDlgAddToLargeImageList", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportDlgAddToSmallImageList() As String
            Get
                Return ResourceManager.GetString("ImportDlgAddToSmallImageList", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportDlgAssign() As String
            Get
                Return ResourceManager.GetString("ImportDlgAssign", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportDlgAssignImagesToImageProp() As String
            Get
                Return ResourceManager.GetString("ImportDlgAssignImagesToImageProp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportDlgAssignToLargeImage() As String
            Get
                Return ResourceManager.GetString("ImportDlgAssignToLargeImage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportDlgAssignToSmallImage() As String
            Get
                Return ResourceManager.GetString("ImportDlgAssignToSmallImage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportDlgCancel() As String
            Get
                Return ResourceManager.GetString("ImportDlgCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportDlgImport() As String
            Get
                Return ResourceManager.GetString("ImportDlgImport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportDlgImported() As String
            Get
                Return ResourceManager.GetString("ImportDlgImported", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportDlgImporting() As String
            Get
                Return ResourceManager.GetString("ImportDlgImporting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportDlgImportMainMenu() As String
            Get
                Return ResourceManager.GetString("ImportDlgImportMainMenu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportDlgImportToolbarControls() As String
            Get
                Return ResourceManager.GetString("ImportDlgImportToolbarControls", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportDlgMenuImport() As String
            Get
                Return ResourceManager.GetString("ImportDlgMenuImport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportDlgOptions() As String
            Get
                Return ResourceManager.GetString("ImportDlgOptions", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportDlgSelectToolbarControls() As String
            Get
                Return ResourceManager.GetString("ImportDlgSelectToolbarControls", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportMainMenuDlg_ImportError() As String
            Get
                Return ResourceManager.GetString("ImportMainMenuDlg_ImportError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportMainMenuDlg_ImportErrorTitle() As String
            Get
                Return ResourceManager.GetString("ImportMainMenuDlg_ImportErrorTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportMainMenuDlg_ImportSuccessful() As String
            Get
                Return ResourceManager.GetString("ImportMainMenuDlg_ImportSuccessful", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportMainMenuDlg_ImportSuccessfulTitle() As String
            Get
                Return ResourceManager.GetString("ImportMainMenuDlg_ImportSuccessfulTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolbarControlsDlg_ImportError() As String
            Get
                Return ResourceManager.GetString("ImportToolbarControlsDlg_ImportError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolbarControlsDlg_ImportErrorTitle() As String
            Get
                Return ResourceManager.GetString("ImportToolbarControlsDlg_ImportErrorTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolbarControlsDlg_ImportSuccessful() As String
            Get
                Return ResourceManager.GetString("ImportToolbarControlsDlg_ImportSuccessful", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolbarControlsDlg_ImportSuccessfulTitle() As String
            Get
                Return ResourceManager.GetString("ImportToolbarControlsDlg_ImportSuccessfulTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_Back() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_Back", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_Cancel() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_Cancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_Caption() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_Caption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_Category() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_Category", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
