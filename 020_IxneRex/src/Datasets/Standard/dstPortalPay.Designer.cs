namespace IxneRex.Datasets.Standard {
    partial class dstPortalPay {
    }
}
