<script type="text/javascript">
warning=true;
window.onbeforeunload=function(){ if (warning) return "You have already started the quiz. If you refresh or navigate away from this page your quiz session will end and you will be unable to complete the test!"; };
</script>