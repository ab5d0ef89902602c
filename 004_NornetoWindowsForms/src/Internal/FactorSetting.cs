/*
 * Holds a static float that the static constructor sets to 0.45; GetFactor returns it, and nothing
 * in this class changes it afterwards.
 */
namespace Norneto.Windows.Forms.Internal
{
  internal class FactorSetting
  {
    private static float factor;

    public static float GetFactor()
    {
      return FactorSetting.factor;
    }

    public FactorSetting()
    {
      euxAKTlfReyQfMkOtD.uq827QwVdN051ym1fd.ziE41smzd2V10();
    }

    static FactorSetting()
    {
      euxAKTlfReyQfMkOtD.uq827QwVdN051ym1fd.ziE41smzd2V10();
      FactorSetting.factor = 0.45f;
    }
  }
}
