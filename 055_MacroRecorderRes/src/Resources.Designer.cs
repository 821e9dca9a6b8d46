#region My.Resources.
namespace MacroRecorderRes
{
    namespace My.Resources
    {
        /// <summary>
        ///   A strongly-typed resource class, for looking up localized strings, etc.
        ///</summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), global::System.Diagnostics.DebuggerNonUserCodeAttribute(), global::Microsoft.VisualBasic.HideModuleNameAttribute()]
        internal static class Resources
        {
            private static global::System.Resources.ResourceManager resourceMan;

            private static global::System.Globalization.CultureInfo resourceCulture;

            /// <summary>
            ///   Returns the cached ResourceManager instance used by this class.
            ///</summary>
            [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
            internal static global::System.Resources.ResourceManager ResourceManager
            {
                get
                {
                    if (object.ReferenceEquals(resourceMan, null))
                    {
                        global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("MacroRecorderRes.Resources", typeof(Resources).Assembly);
                        resourceMan = temp;
                    }
                    return resourceMan;
                }
            }

            /// <summary>
            ///   Overrides the current thread's CurrentUICulture property for all
            ///   resource lookups using this strongly typed resource class.
            ///</summary>
            [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
            internal static global::System.Globalization.CultureInfo Culture
            {
                get
                {
                    return resourceCulture;
                }
                set
                {
                    resourceCulture = value;
                }
            }

            internal static string MacroRecorder_10
            {
                get
                {
                    return ResourceManager.GetString("MacroRecorder_10", resourceCulture);
                }
            }

            internal static string MacroRecorder_11
            {
                get
                {
                    return ResourceManager.GetString("MacroRecorder_11", resourceCulture);
                }
            }

            internal static string MacroRecorder_12
            {
                get
                {
                    return ResourceManager.GetString("MacroRecorder_12", resourceCulture);
                }
            }

            internal static string MacroRecorder_13
            {
                get
                {
                    return ResourceManager.GetString("MacroRecorder_13", resourceCulture);
                }
            }

            internal static string MacroRecorder_14
            {
                get
                {
                    return ResourceManager.GetString("MacroRecorder_14", resourceCulture);
                }
            }

            internal static string MacroRecorder_15
            {
                get
                {
                    return ResourceManager.GetString("MacroRecorder_15", resourceCulture);
                }
            }

            internal static string MacroRecorder_16
            {
                get
                {
                    return ResourceManager.GetString("MacroRecorder_16", resourceCulture);
                }
            }

            internal static string MacroRecorder_17
            {
                get
                {
                    return ResourceManager.GetString("MacroRecorder_17", resourceCulture);
                }
            }

            internal static string MacroRecorder_18
            {
                get
                {
                    return ResourceManager.GetString("MacroRecorder_18", resourceCulture);
                }
            }

            internal static string MacroRecorder_19
            {
                get
                {
                    return ResourceManager.GetString("MacroRecorder_19", resourceCulture);
                }
            }

            internal static string MacroRecorder_2
            {
                get
                {
                    return ResourceManager.GetString("MacroRecorder_2", resourceCulture);
                }
            }

            internal static string MacroRecorder_20
            {
                get
                {
                    return ResourceManager.GetString("MacroRecorder_20", resourceCulture);
                }
            }

            internal static string MacroRecorder_21
            {
                get
                {
                    return ResourceManager.GetString("MacroRecorder_21", resourceCulture);
                }
            }

            internal static string MacroRecorder_22
            {
                get
                {
                    return ResourceManager.GetString("MacroRecorder_22", resourceCulture);
                }
            }

            internal static string MacroRecorder_23
            {
                get
                {
                    return ResourceManager.GetString("MacroRecorder_23", resourceCulture);
                }
            }

            internal static string MacroRecorder_24
            {
                get
                {
                    return ResourceManager.GetString("MacroRecorder_24", resourceCulture);
                }
            }

            internal static string MacroRecorder_25
            {
                get
                {
                    return ResourceManager.GetString("MacroRecorder_25", resourceCulture);
                }
            }

            internal static string MacroRecorder_26
            {
                get
                {
                    return ResourceManager.GetString("MacroRecorder_26", resourceCulture);
                }
            }

            internal static string MacroRecorder_3
            {
                get
                {
                    return ResourceManager.GetString("MacroRecorder_3", resourceCulture);
                }
            }

            internal static string MacroRecorder_4
            {
                get
                {
                    return ResourceManager.GetString("MacroRecorder_4", resourceCulture);
                }
            }

            internal static string MacroRecorder_5
            {
                get
                {
                    return ResourceManager.GetString("MacroRecorder_5", resourceCulture);
                }
            }

            internal static string MacroRecorder_6
            {
                get
                {
                    return ResourceManager.GetString("MacroRecorder_6", resourceCulture);
                }
            }

            internal static string MacroRecorder_7
            {
                get
                {
                    return ResourceManager.GetString("MacroRecorder_7", resourceCulture);
                }
            }

            internal static string MacroRecorder_8
            {
                get
                {
                    return ResourceManager.GetString("MacroRecorder_8", resourceCulture);
                }
            }

            internal static string MacroRecorder_9
            {
                get
                {
                    return ResourceManager.GetString("MacroRecorder_9", resourceCulture);
                }
            }
        }
    }
}
#endregion
