namespace BackplotRes.My.Resources {
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0")]
    [global::Microsoft.VisualBasic.HideModuleNameAttribute()]
    [global::Microsoft.VisualBasic.CompilerServices.StandardModuleAttribute()]
    internal sealed class Resources {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("BackplotRes.Resources", typeof(Resources).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }

        internal static string Backplot_10 {
            get { return ResourceManager.GetString("Backplot_10", resourceCulture); }
        }

        internal static string Backplot_11 {
            get { return ResourceManager.GetString("Backplot_11", resourceCulture); }
        }

        internal static string Backplot_12 {
            get { return ResourceManager.GetString("Backplot_12", resourceCulture); }
        }

        internal static string Backplot_13 {
            get { return ResourceManager.GetString("Backplot_13", resourceCulture); }
        }

        internal static string Backplot_14 {
            get { return ResourceManager.GetString("Backplot_14", resourceCulture); }
        }

        internal static string Backplot_15 {
            get { return ResourceManager.GetString("Backplot_15", resourceCulture); }
        }

        internal static string Backplot_16 {
            get { return ResourceManager.GetString("Backplot_16", resourceCulture); }
        }

        internal static string Backplot_17 {
            get { return ResourceManager.GetString("Backplot_17", resourceCulture); }
        }

        internal static string Backplot_18 {
            get { return ResourceManager.GetString("Backplot_18", resourceCulture); }
        }

        internal static string Backplot_19 {
            get { return ResourceManager.GetString("Backplot_19", resourceCulture); }
        }

        internal static string Backplot_2 {
            get { return ResourceManager.GetString("Backplot_2", resourceCulture); }
        }

        internal static string Backplot_20 {
            get { return ResourceManager.GetString("Backplot_20", resourceCulture); }
        }

        internal static string Backplot_21 {
            get { return ResourceManager.GetString("Backplot_21", resourceCulture); }
        }

        internal static string Backplot_22 {
            get { return ResourceManager.GetString("Backplot_22", resourceCulture); }
        }

        internal static string Backplot_23 {
            get { return ResourceManager.GetString("Backplot_23", resourceCulture); }
        }

        internal static string Backplot_24 {
            get { return ResourceManager.GetString("Backplot_24", resourceCulture); }
        }

        internal static string Backplot_25 {
            get { return ResourceManager.GetString("Backplot_25", resourceCulture); }
        }

        internal static string Backplot_26 {
            get { return ResourceManager.GetString("Backplot_26", resourceCulture); }
        }

        internal static string Backplot_27 {
            get { return ResourceManager.GetString("Backplot_27", resourceCulture); }
        }

        internal static string Backplot_28 {
            get { return ResourceManager.GetString("Backplot_28", resourceCulture); }
        }

        internal static string Backplot_29 {
            get { return ResourceManager.GetString("Backplot_29", resourceCulture); }
        }

        internal static string Backplot_3 {
            get { return ResourceManager.GetString("Backplot_3", resourceCulture); }
        }

        internal static string Backplot_30 {
            get { return ResourceManager.GetString("Backplot_30", resourceCulture); }
        }

        internal static string Backplot_31 {
            get { return ResourceManager.GetString("Backplot_31", resourceCulture); }
        }

        internal static string Backplot_32 {
            get { return ResourceManager.GetString("Backplot_32", resourceCulture); }
        }

        internal static string Backplot_33 {
            get { return ResourceManager.GetString("Backplot_33", resourceCulture); }
        }

        internal static string Backplot_34 {
            get { return ResourceManager.GetString("Backplot_34", resourceCulture); }
        }

        internal static string Backplot_35 {
            get { return ResourceManager.GetString("Backplot_35", resourceCulture); }
        }

        internal static string Backplot_36 {
            get { return ResourceManager.GetString("Backplot_36", resourceCulture); }
        }

        internal static string Backplot_37 {
            get { return ResourceManager.GetString("Backplot_37", resourceCulture); }
        }

        internal static string Backplot_38 {
            get { return ResourceManager.GetString("Backplot_38", resourceCulture); }
        }

        internal static string Backplot_39 {
            get { return ResourceManager.GetString("Backplot_39", resourceCulture); }
        }

        internal static string Backplot_4 {
            get { return ResourceManager.GetString("Backplot_4", resourceCulture); }
        }

        internal static string Backplot_40 {
            get { return ResourceManager.GetString("Backplot_40", resourceCulture); }
        }

        internal static string Backplot_41 {
            get { return ResourceManager.GetString("Backplot_41", resourceCulture); }
        }

        internal static string Backplot_42 {
            get { return ResourceManager.GetString("Backplot_42", resourceCulture); }
        }

        internal static string Backplot_43 {
            get { return ResourceManager.GetString("Backplot_43", resourceCulture); }
        }

        internal static string Backplot_44 {
            get { return ResourceManager.GetString("Backplot_44", resourceCulture); }
        }

        internal static string Backplot_45 {
            get { return ResourceManager.GetString("Backplot_45", resourceCulture); }
        }

        internal static string Backplot_46 {
            get { return ResourceManager.GetString("Backplot_46", resourceCulture); }
        }

        internal static string Backplot_47 {
            get { return ResourceManager.GetString("Backplot_47", resourceCulture); }
        }

        internal static string Backplot_48 {
            get { return ResourceManager.GetString("Backplot_48", resourceCulture); }
        }

        internal static string Backplot_49 {
            get { return ResourceManager.GetString("Backplot_49", resourceCulture); }
        }

        internal static string Backplot_5 {
            get { return ResourceManager.GetString("Backplot_5", resourceCulture); }
        }

        internal static string Backplot_50 {
            get { return ResourceManager.GetString("Backplot_50", resourceCulture); }
        }

        internal static string Backplot_51 {
            get { return ResourceManager.GetString("Backplot_51", resourceCulture); }
        }

        internal static string Backplot_52 {
            get { return ResourceManager.GetString("Backplot_52", resourceCulture); }
        }

        internal static string Backplot_53 {
            get { return ResourceManager.GetString("Backplot_53", resourceCulture); }
        }

        internal static string Backplot_54 {
            get { return ResourceManager.GetString("Backplot_54", resourceCulture); }
        }

        internal static string Backplot_55 {
            get { return ResourceManager.GetString("Backplot_55", resourceCulture); }
        }

        internal static string Backplot_56 {
            get { return ResourceManager.GetString("Backplot_56", resourceCulture); }
        }

        internal static string Backplot_57 {
            get { return ResourceManager.GetString("Backplot_57", resourceCulture); }
        }

        internal static string Backplot_58 {
            get { return ResourceManager.GetString("Backplot_58", resourceCulture); }
        }

        internal static string Backplot_59 {
            get { return ResourceManager.GetString("Backplot_59", resourceCulture); }
        }

        internal static string Backplot_6 {
            get { return ResourceManager.GetString("Backplot_6", resourceCulture); }
        }

        internal static string Backplot_60 {
            get { return ResourceManager.GetString("Backplot_60", resourceCulture); }
        }

        internal static string Backplot_61 {
            get { return ResourceManager.GetString("Backplot_61", resourceCulture); }
        }

        internal static string Backplot_62 {
            get { return ResourceManager.GetString("Backplot_62", resourceCulture); }
        }

        internal static string Backplot_63 {
            get { return ResourceManager.GetString("Backplot_63", resourceCulture); }
        }

        internal static string Backplot_64 {
            get { return ResourceManager.GetString("Backplot_64", resourceCulture); }
        }

        internal static string Backplot_65 {
            get { return ResourceManager.GetString("Backplot_65", resourceCulture); }
        }

        internal static string Backplot_66 {
            get { return ResourceManager.GetString("Backplot_66", resourceCulture); }
        }

        internal static string Backplot_67 {
            get { return ResourceManager.GetString("Backplot_67", resourceCulture); }
        }

        internal static string Backplot_68 {
            get { return ResourceManager.GetString("Backplot_68", resourceCulture); }
        }

        internal static string Backplot_69 {
            get { return ResourceManager.GetString("Backplot_69", resourceCulture); }
        }

        internal static string Backplot_7 {
            get { return ResourceManager.GetString("Backplot_7", resourceCulture); }
        }

        internal static string Backplot_70 {
            get { return ResourceManager.GetString("Backplot_70", resourceCulture); }
        }

        internal static string Backplot_71 {
            get { return ResourceManager.GetString("Backplot_71", resourceCulture); }
        }

        internal static string Backplot_72 {
            get { return ResourceManager.GetString("Backplot_72", resourceCulture); }
        }

        internal static string Backplot_73 {
            get { return ResourceManager.GetString("Backplot_73", resourceCulture); }
        }

        internal static string Backplot_74 {
            get { return ResourceManager.GetString("Backplot_74", resourceCulture); }
        }

        internal static string Backplot_75 {
            get { return ResourceManager.GetString("Backplot_75", resourceCulture); }
        }

        internal static string Backplot_76 {
            get { return ResourceManager.GetString("Backplot_76", resourceCulture); }
        }

        internal static string Backplot_77 {
            get { return ResourceManager.GetString("Backplot_77", resourceCulture); }
        }

        internal static string Backplot_78 {
            get { return ResourceManager.GetString("Backplot_78", resourceCulture); }
        }

        internal static string Backplot_79 {
            get { return ResourceManager.GetString("Backplot_79", resourceCulture); }
        }

        internal static string Backplot_8 {
            get { return ResourceManager.GetString("Backplot_8", resourceCulture); }
        }

        internal static string Backplot_9 {
            get { return ResourceManager.GetString("Backplot_9", resourceCulture); }
        }
    }
}
