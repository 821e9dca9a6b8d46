/*
 * Implements the _INCCodeEvents callback interface by forwarding each incoming call to the
 * delegate held in a matching public field, ignoring the call when that field is null.
 */
using System;
using System.Runtime.InteropServices;

namespace Esprit
{
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public sealed class _INCCodeEvents_SinkHelper : _INCCodeEvents
    {
        public _INCCodeEvents_OnExecuteEventHandler m_OnExecuteDelegate;

        public _INCCodeEvents_OnCreateNCOutputEventHandler m_OnCreateNCOutputDelegate;

        public int m_dwCookie;

        internal _INCCodeEvents_SinkHelper()
        {
            this.m_dwCookie = 0;
            this.m_OnExecuteDelegate = null;
            this.m_OnCreateNCOutputDelegate = null;
        }

        public void OnCreateNCOutput(ref Array a, string b,
            EspritConstants.espNCCodeType c)
        {
            // Reads the field into a local once, so clearing the field between the null check and
            // the call cannot invoke null.
            var onCreateNCOutputDelegate = this.m_OnCreateNCOutputDelegate;
            if (onCreateNCOutputDelegate != null)
            {
                // The array goes through by ref, so a handler that assigns a new array replaces
                // the caller's.
                onCreateNCOutputDelegate(ref a, b, c);
            }
        }

        public void OnExecute(string a, string b,
            EspritConstants.espNCCodeType c)
        {
            var onExecuteDelegate = this.m_OnExecuteDelegate;
            if (onExecuteDelegate != null)
            {
                onExecuteDelegate(a, b, c);
            }
        }
    }
}
