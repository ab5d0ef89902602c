/*
 * Fills each public field of a delegate type, found in this assembly's manifest module from an
 * offset token, with a delegate of that type. Each delegate is bound to a method resolved from
 * that field's own metadata token plus a constant.
 */
using System;
using System.Reflection;
using System.Reflection.Emit;

namespace DelegateProxies
{
    class DelegateFieldBinder
    {
        internal static Module module;
        /// <summary>
        /// Fields are set with a null target, so they must be static, and each one receives a
        /// delegate of the declaring type itself.
        /// </summary>
        internal static void BindFields(int typeToken)
        {
            //通过元数据标记（metadata token）获取类型对象
            Type delegateType = module.ResolveType(0x2000000 + typeToken);
            //遍历其中的字段
            foreach (FieldInfo item in delegateType.GetFields())
            {
                //按字段的元数据标记解析出对应的方法
                MethodInfo method = (MethodInfo)module.ResolveMethod(item.MetadataToken + 0x6000000);
                //为该方法创建委托并赋给该静态字段
                item.SetValue(null, (MulticastDelegate)Delegate.CreateDelegate(delegateType, method));
            }
        }
        //定义一个返回类型为void(无返回)、参数为object的委托
        internal delegate void ObjectCallback(object o);
        /// <summary>
        /// Sets the module before any BindFields call can resolve tokens.
        /// </summary>
        static DelegateFieldBinder()
        {
            module = typeof(DelegateFieldBinder).Assembly.ManifestModule;
        }
    }
}
