/*
 * Null-tolerant readers for LINQ to XML. Each returns the text of an attribute or element, or ""
 * when the element, child or attribute is absent or an exception occurs.
 */
using System.Xml.Linq;
using System.Collections.Generic;

namespace BRIVORIO.EdmDatabaseManager
{
    class XmlUtilities
    {
        /// <summary>
        /// Returns the first attribute whose XName equals key. The string is converted to an XName,
        /// so a plain key matches only attributes that have no namespace.
        /// </summary>
        internal static string GetAttributeValue(XElement xele, string key)
        {
            try
            {
                if (xele.HasAttributes)
                {
                    IEnumerable<XAttribute> attribs = xele.Attributes();
                    foreach (XAttribute att in attribs)
                    {
                        if (att.Name == key)
                        {
                            return att.Value;
                        }
                    }
                }
            }
            catch
            {
                // Any exception, such as a null element, yields "" instead of propagating.
                return "";
            }

            return "";
        }

        /// <summary>
        /// Looks only at the first direct child named elementkey and returns its attribute attkey,
        /// or "".
        /// </summary>
        internal static string GetAttributeValue(XElement xele, string elementkey, string attkey)
        {
            try
            {
                List<XElement> xeles = new List<XElement>(xele.Elements(elementkey));
                if (xeles.Count > 0 && xeles[0] != null)
                {
                    return GetAttributeValue(xeles[0], attkey);
                }
            }
            catch
            {
                return "";
            }

            return "";
        }

        /// <summary>
        /// Returns the Value of the first direct child named key. For an element with nested
        /// children, that Value is all of its descendant text concatenated.
        /// </summary>
        internal static string GetElementsValue(XElement xele, string key)
        {
            try
            {
                List<XElement> xeles = new List<XElement>(xele.Elements(key));
                if (xeles.Count > 0)
                {
                    return xeles[0].Value;
                }
            }
            catch
            {
                return "";
            }

            return "";
        }

        /// <summary>
        /// Follows two levels: the first child named key1, then that child's first child named
        /// key2. If either level is missing, it returns "".
        /// </summary>
        internal static string GetElementsValue(XElement xele, string key1, string key2)
        {
            try
            {
                List<XElement> xeles = new List<XElement>(xele.Elements(key1));
                if (xeles.Count > 0)
                {
                    List<XElement> xeles1 = new List<XElement>(xeles[0].Elements(key2));
                    if (xeles1.Count > 0)
                    {
                        return xeles1[0].Value;
                    }
                }
            }
            catch
            {
                return "";
            }

            return "";
        }
    }
}
