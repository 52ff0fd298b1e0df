// Stand-in for the XML-RPC.NET client library (CookComputing.XmlRpc), which no package registry serves.
// Only what the suite calls: XmlRpcProxyGen.Create(interfaceType), XmlRpcUrlAttribute on the interface and
// XmlRpcMethodAttribute on its methods. The proxy posts a standard XML-RPC methodCall to the URL and maps the
// methodResponse onto the method's return type (int, bool, double, string, DateTime, arrays and structs, whose
// public fields/properties are matched by member name). A fault or a transport error is thrown as an exception.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Reflection;
using System.Runtime.Remoting.Messaging;
using System.Runtime.Remoting.Proxies;
using System.Text;
using System.Xml.Linq;

namespace CookComputing.XmlRpc
{
    [AttributeUsage(AttributeTargets.Interface | AttributeTargets.Class)]
    public class XmlRpcUrlAttribute : Attribute
    {
        public XmlRpcUrlAttribute(string uri) { Uri = uri; }
        public string Uri { get; private set; }
    }

    [AttributeUsage(AttributeTargets.Method)]
    public class XmlRpcMethodAttribute : Attribute
    {
        public XmlRpcMethodAttribute() { }
        public XmlRpcMethodAttribute(string method) { Method = method; }
        public string Method { get; private set; }
    }

    public class XmlRpcFaultException : Exception
    {
        public XmlRpcFaultException(int faultCode, string faultString) : base(faultString) { FaultCode = faultCode; FaultString = faultString; }
        public int FaultCode { get; private set; }
        public string FaultString { get; private set; }
    }

    public static class XmlRpcProxyGen
    {
        public static object Create(Type itf)
        {
            if (itf == null || !itf.IsInterface) throw new ArgumentException("An interface type is required.", "itf");
            var url = (XmlRpcUrlAttribute)itf.GetCustomAttributes(typeof(XmlRpcUrlAttribute), true).FirstOrDefault();
            // The URL comes only from XmlRpcUrlAttribute. The object returned here is a remoting
            // transparent proxy that implements just the interface, so it cannot be cast to
            // IXmlRpcProxy to set Url, Timeout or credentials, as an XML-RPC.NET proxy can.
            return new Proxy(itf, url == null ? null : url.Uri).GetTransparentProxy();
        }

        private sealed class Proxy : RealProxy
        {
            private readonly string _url;
            public Proxy(Type itf, string url) : base(itf) { _url = url; }

            public override IMessage Invoke(IMessage msg)
            {
                var call = (IMethodCallMessage)msg;
                try
                {
                    var method = (MethodInfo)call.MethodBase;
                    var attr = (XmlRpcMethodAttribute)method.GetCustomAttributes(typeof(XmlRpcMethodAttribute), true).FirstOrDefault();
                    string name = attr != null && !string.IsNullOrEmpty(attr.Method) ? attr.Method : method.Name;
                    XElement result = Post(_url, name, call.InArgs);
                    return new ReturnMessage(Serializer.FromXml(result, method.ReturnType), null, 0, call.LogicalCallContext, call);
                }
                catch (Exception ex)
                {
                    return new ReturnMessage(ex, call);
                }
            }
        }

        private static XElement Post(string url, string methodName, object[] args)
        {
            if (string.IsNullOrEmpty(url)) throw new InvalidOperationException("No XML-RPC URL is set.");
            var body = new XDocument(new XElement("methodCall",
                new XElement("methodName", methodName),
                new XElement("params", args.Select(a => new XElement("param", Serializer.ToXml(a))))));
            byte[] data = Encoding.UTF8.GetBytes(body.Declaration + body.ToString(SaveOptions.DisableFormatting));

            var request = (HttpWebRequest)WebRequest.Create(url);
            request.Method = "POST";
            request.ContentType = "text/xml";
            request.ContentLength = data.Length;
            using (Stream s = request.GetRequestStream()) s.Write(data, 0, data.Length);

            XDocument response;
            using (var r = (HttpWebResponse)request.GetResponse())
            using (Stream s = r.GetResponseStream())
                response = XDocument.Load(s);

            XElement root = response.Root;
            XElement fault = root.Element("fault");
            if (fault != null)
            {
                var f = (Dictionary<string, object>)Serializer.FromXml(fault.Element("value"), typeof(Dictionary<string, object>));
                object code, text;
                f.TryGetValue("faultCode", out code);
                f.TryGetValue("faultString", out text);
                throw new XmlRpcFaultException(Convert.ToInt32(code ?? 0), Convert.ToString(text));
            }
            return root.Element("params").Element("param").Element("value");
        }
    }

    internal static class Serializer
    {
        public static XElement ToXml(object value)
        {
            if (value == null) return new XElement("value", new XElement("string", ""));
            if (value is int || value is short || value is byte) return new XElement("value", new XElement("i4", Convert.ToInt32(value)));
            if (value is bool) return new XElement("value", new XElement("boolean", (bool)value ? "1" : "0"));
            if (value is double || value is float) return new XElement("value", new XElement("double", Convert.ToDouble(value).ToString("R", CultureInfo.InvariantCulture)));
            if (value is DateTime) return new XElement("value", new XElement("dateTime.iso8601", ((DateTime)value).ToString("yyyyMMdd'T'HH':'mm':'ss", CultureInfo.InvariantCulture)));
            if (value is string) return new XElement("value", new XElement("string", value));
            if (value is byte[]) return new XElement("value", new XElement("base64", Convert.ToBase64String((byte[])value)));
            if (value is System.Collections.IEnumerable)
                return new XElement("value", new XElement("array", new XElement("data",
                    ((System.Collections.IEnumerable)value).Cast<object>().Select(ToXml))));
            var members = value.GetType().GetFields(BindingFlags.Public | BindingFlags.Instance)
                .Select(f => new XElement("member", new XElement("name", f.Name), ToXml(f.GetValue(value))));
            return new XElement("value", new XElement("struct", members));
        }

        public static object FromXml(XElement value, Type type)
        {
            if (type == typeof(void)) return null;
            XElement inner = value == null ? null : value.Elements().FirstOrDefault();
            string text = inner == null ? (value == null ? null : value.Value) : inner.Value;
            string kind = inner == null ? "string" : inner.Name.LocalName;

            switch (kind)
            {
                case "struct":
                    var dict = inner.Elements("member").ToDictionary(m => (string)m.Element("name"), m => m.Element("value"));
                    if (type == typeof(Dictionary<string, object>) || type == typeof(object))
                        return dict.ToDictionary(p => p.Key, p => FromXml(p.Value, typeof(object)));
                    object target = Activator.CreateInstance(type);
                    foreach (var pair in dict)
                    {
                        FieldInfo field = type.GetField(pair.Key, BindingFlags.Public | BindingFlags.Instance | BindingFlags.IgnoreCase);
                        if (field != null) { field.SetValue(target, FromXml(pair.Value, field.FieldType)); continue; }
                        PropertyInfo prop = type.GetProperty(pair.Key, BindingFlags.Public | BindingFlags.Instance | BindingFlags.IgnoreCase);
                        if (prop != null && prop.CanWrite) prop.SetValue(target, FromXml(pair.Value, prop.PropertyType), null);
                    }
                    return target;
                case "array":
                    var items = inner.Element("data").Elements("value").ToList();
                    Type element = type.IsArray ? type.GetElementType() : typeof(object);
                    Array array = Array.CreateInstance(element, items.Count);
                    for (int i = 0; i < items.Count; i++) array.SetValue(FromXml(items[i], element), i);
                    return array;
                case "i4":
                case "int":
                    return Convert.ChangeType(int.Parse(text, CultureInfo.InvariantCulture), type == typeof(object) ? typeof(int) : type, CultureInfo.InvariantCulture);
                case "boolean":
                    return text.Trim() == "1";
                case "double":
                    return Convert.ChangeType(double.Parse(text, CultureInfo.InvariantCulture), type == typeof(object) ? typeof(double) : type, CultureInfo.InvariantCulture);
                case "dateTime.iso8601":
                    return DateTime.ParseExact(text.Trim(), "yyyyMMdd'T'HH':'mm':'ss", CultureInfo.InvariantCulture);
                case "base64":
                    return Convert.FromBase64String(text);
                default:
                    if (type == typeof(string) || type == typeof(object)) return text;
                    return Convert.ChangeType(text, type, CultureInfo.InvariantCulture);
            }
        }
    }
}
